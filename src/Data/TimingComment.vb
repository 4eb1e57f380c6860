' Manages timing comment records for one adviser, as an Explorer that lists, loads, validates,
' saves, merges and deletes rows of the TimingComment table. The constructor fixes the key column
' and key ID, which drive both the list query and the Privilged check deciding whether the default
' Add and Delete menu items stay. loadDetail or mergeDetail records the edit mode, and
' updateDetail picks the add or update stored procedure from that same mode, so one of them must
' run before any save. Property setters set m_modified only on a real change.
Imports System.Collections.Generic
Imports System.Windows.Forms


Namespace Data
Public Class TimingComment
    Inherits Explorer

    ' NOTE: The fields that may apply to the Advisor must be qualified by
    ' the AdvisorID in case there are more than one Advisors in the database

    Public Enum KeyCols
        AdviserID = 1
    End Enum
    Private m_keyCol As KeyCols
    ''' <summary>
    ''' Default list order is ReportSequence ascending, passed to each list query in getListRows.
    ''' </summary>
    Private m_sortColumn As String = "ReportSequence"
    Private m_sortSequence As SortSequences = SortSequences.Ascending
    Private m_timingCommentID As Long
    Private m_adviserID As Long
    Private m_timingCommentName As String
    Private m_abbreviation As String
    Private m_reportSequence As Long
    ''' <summary>
    ''' Holds DBNull for a new record, the stored value after getDetail, or a Guid after
    ''' mergeDetail; it is sent only to the add procedure.
    ''' </summary>
    Private m_uniqueRefLocal As Object

    Protected m_favouritesMenu As PopupMenuItem


    ''' <summary>
    ''' KeyColumn must run first, because InitialisePopupMenuItems reads Privilged, which compares
    ''' m_keyID with the current user's adviser ID.
    ''' </summary>
    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        KeyColumn(KeyCol, KeyID)
        InitialisePopupMenuItems()
    End Sub

    ''' <summary>
    ''' Only AdviserID (value 1) passes the IsDefined check; for example,
    ''' KeyColumn(KeyCols.AdviserID, 7) sets m_keyColumn to "AdviserID" and m_keyID to 7, which
    ''' getListRows then passes to getData as its filter.
    ''' </summary>
    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub

    ''' <summary>
    ''' A user viewing another adviser's comments loses the default Add and Delete entries, while
    ''' the Favourites entry is added in every case.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()

        If Not Privilged Then
            RemoveDefaultAddMenuItem()
        End If

        If Not Privilged Then
            RemoveDefaultDeleteMenuItem()
        End If

        m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click, False, False, False, False, g_iconFavourite, True, False, False, True)
        m_popupMenuItemCollection.Add(m_favouritesMenu)

    End Sub

    ''' <summary>
    ''' Opens the favourites dialog modally for the signed-in user's adviser, whichever adviser this
    ''' list is keyed to, and disposes it once closed.
    ''' </summary>
    Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Dim frmDetail As Form
        frmDetail = New frmAdviserFavourites(Me, New AdviserTimingComment(AdviserTimingComment.KeyCols.AdviserID, g_currentUserAdviserID))
        frmDetail.ShowDialog()
        frmDetail.Dispose()
        frmDetail = Nothing
    End Sub
#Region " Properties: "

    ''' <summary>
    ''' CInt raises an OverflowException if the stored ID exceeds the Integer range.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return CInt(m_timingCommentID)
        End Get
    End Property
    Public ReadOnly Property adviserID() As Long
        Get
            Return m_adviserID
        End Get
    End Property
    Public Property timingCommentName() As String
        Get
            Return m_timingCommentName
        End Get
        Set(ByVal Value As String)
            ' Assigning an equal value returns early, so setting "Early" over "Early" leaves
            ' m_modified unchanged.
            If m_timingCommentName = Value Then Exit Property
            m_timingCommentName = Value
            m_modified = True
        End Set
    End Property
    Public Property abbreviation() As String
        Get
            Return m_abbreviation
        End Get
        Set(ByVal Value As String)
            If m_abbreviation = Value Then Exit Property
            m_abbreviation = Value
            m_modified = True
        End Set
    End Property
    Public Property reportSequence() As Long
        Get
            Return m_reportSequence
        End Get
        Set(ByVal Value As Long)
            If m_reportSequence = Value Then Exit Property
            m_reportSequence = Value
            m_modified = True
        End Set
    End Property

    ''' <summary>
    ''' True only when the key ID equals the current user's adviser ID, for example key 7 with
    ''' current user 7.
    ''' </summary>
    Public Overrides ReadOnly Property Privilged() As Boolean
        Get
            Return (m_keyID = g_currentUserAdviserID)
        End Get
    End Property

#End Region

#Region " Detail Management: "


    ''' <summary>
    ''' Returns Nothing when loading fails, leaving the reason in m_lastError; otherwise the form
    ''' wraps this object with its loaded fields.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        If Not loadDetail(editMode, nodeID) Then Return Nothing
        Return New frmDetailTimingComment(Me)
    End Function

    ''' <summary>
    ''' The node ID is stored before branching, but addDetail then resets it; any mode other than
    ''' Add or Edit returns False with an error.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_timingCommentID = nodeID
        Select Case m_editMode
            Case EditModes.Add
                Return addDetail()
            Case EditModes.Edit
                Return getDetail()
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
        End Select
        Return False
    End Function

    Private Function addDetail() As Boolean
        If m_keyColumn = "" Then
            Throw New InvalidKeyColumnException(0)
        End If
        ' Assigning Nothing to a Long gives 0, so a new record starts with ID 0 and ReportSequence
        ' 0 until it is saved.
        m_timingCommentID = Nothing
        ' A new comment belongs to the adviser the list is keyed to.
        m_adviserID = m_keyID
        m_timingCommentName = ""
        m_abbreviation = ""
        m_reportSequence = Nothing
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_uniqueRefLocal = DBNull.Value
        m_updateVer = Nothing
        m_modified = False
        Return True
    End Function

    Private Function getDetail() As Boolean
        Dim dt As DataTable
        Dim dr As DataRow

        ' Exactly one row is expected; zero or several rows fail, with the count in the message.
        dt = m_dataUtil.getData("TimingComment", "TimingCommentID", m_timingCommentID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        Else
            dr = dt.Rows(0)
        End If

        ' CStr or CLng on a DBNull value, or a missing column, throws here and is reported as an
        ' invalid column.
        Try
            m_adviserID = CLng(dr("adviserID"))
            m_timingCommentName = CStr(dr("TimingCommentName"))
            m_abbreviation = CStr(dr("Abbreviation"))
            m_reportSequence = CLng(dr("ReportSequence"))
            m_dateCreated = dr("DateCreated")
            m_dateModified = dr("dateModified")
            m_updateVer = dr("UpdateVer")
            m_uniqueRefLocal = dr("UniqueRefLocal")
            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The mode is checked before validation, so an undefined mode fails before the name and
    ''' abbreviation checks run.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
        Dim commandText As String
        Select Case m_editMode
            Case EditModes.Add
                commandText = "sp_TimingComment_Add"
            Case EditModes.Edit
                commandText = "sp_TimingComment_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If Not validateDetail() Then
            Return False

        End If

        Dim params(5) As SqlClient.SqlParameter
        Dim param_ID As SqlClient.SqlParameter = Nothing

        Select Case m_editMode
            Case EditModes.Add
                ' In Add mode the ID is an output parameter that the procedure fills with the new
                ' key.
                param_ID = New SqlClient.SqlParameter("@TimingCommentID", SqlDbType.Int)
                param_ID.Direction = ParameterDirection.Output
            Case EditModes.Edit
                param_ID = New SqlClient.SqlParameter("@TimingCommentID", m_timingCommentID)
        End Select
        params(0) = param_ID
        params(1) = New SqlClient.SqlParameter("@AdviserID", m_adviserID)
        params(2) = New SqlClient.SqlParameter("@TimingCommentName", m_timingCommentName)
        params(3) = New SqlClient.SqlParameter("@Abbreviation", m_abbreviation)
        params(4) = New SqlClient.SqlParameter("@ReportSequence", m_reportSequence)
        Select Case m_editMode
            Case EditModes.Add
                params(5) = New SqlClient.SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
            Case Else
                params(5) = New SqlClient.SqlParameter("@UpdateVer", m_updateVer)
        End Select


        Try
            If m_dataUtil.executeSP(commandText, params, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' For example, if the procedure returns 42, ID then reports 42, while
                        ' m_editMode stays Add.
                        m_timingCommentID = CLng(param_ID.Value)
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
    ''' The name is checked first, so when both fields are blank only the name error is reported.
    ''' </summary>
    Private Function validateDetail() As Boolean
        If m_timingCommentName Is Nothing OrElse _
          m_timingCommentName = "" Then
            m_lastError = "Application Comment Name must not be blank"
            Return False
        ElseIf m_abbreviation Is Nothing OrElse _
          m_abbreviation = "" Then
            m_lastError = "Abbreviation must not be blank"
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Every ID is validated before any row is deleted. Deletions then run in order and stop at the
    ''' first failure, so earlier rows may already be gone unless the caller's transaction is rolled
    ''' back. sendDeletionToCornerPost runs only after every delete succeeds.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean

        For Each ID As Integer In IDCollection
            If Not validateDeleteDetail(ID) Then
                Return False
            End If
        Next

        For Each ID As Integer In IDCollection
            If Not m_dataUtil.deleteData("TimingComment", "TimingCommentID", ID, transaction) Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next
        DataUtil.sendDeletionToCornerPost("TimingComment", IDCollection)

        Return True
    End Function


    ''' <summary>
    ''' Clears m_lastError and accepts every ID, so the first loop in deleteDetail never stops a
    ''' delete.
    ''' </summary>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        m_lastError = ""
        Return True
    End Function
#End Region

#Region " Node Management: "

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "TimingComment"
        End Get
    End Property
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "TimingCommentID"
        End Get
    End Property

    ''' <summary>
    ''' Timing comments are leaf nodes with no child Explorer.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function

    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return "TimingCommentName"
    End Function

#End Region

#Region " List Management: "

    ''' <summary>
    ''' ReportSequence uses the overload without a caption, so its header is the column name; it is
    ''' right-aligned and filtered as a number.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim cols As New ExplorerListColumnCollection
        With cols
            .Add("Abbreviation", "Abbreviation", 150, FilterColumnTypes.Text)
            .Add("TimingCommentName", "Name", 150, FilterColumnTypes.Text)
            .Add("ReportSequence", 50, HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With
        Return cols
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub

#Region "Get List Rows"
    ''' <summary>
    ''' Filters the list view by the key column and ID set in the constructor and sorts by
    ''' m_sortColumn; on failure it returns Nothing and copies the data layer's error.
    ''' </summary>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Dim dt As DataTable = m_dataUtil.getData("vw_TimingComment_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt
    End Function

#End Region


    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

    End Sub

#End Region

#Region "Merge Detail Record"
    ''' <summary>
    ''' In Edit mode, getDetail reloads the stored row, which replaces the AdviserID argument with
    ''' the stored adviser and supplies UpdateVer. The merged name, abbreviation, reference and
    ''' sequence then overwrite the loaded values and are saved at once.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, _
        ByVal AdviserID As Long, ByVal TimingComment As MergeDocumentAdviserTimingComment) As Boolean

        Me.m_editMode = editMode
        m_timingCommentID = nodeID
        m_adviserID = AdviserID
        If m_editMode = EditModes.Edit Then
            If Not getDetail() Then Return False
        End If

        Me.m_timingCommentName = TimingComment.TimingCommentName
        Me.m_abbreviation = TimingComment.Abbreviation

        ' The Guid constructor throws on a value that isn't a valid GUID, and nothing here catches
        ' it.
        m_uniqueRefLocal = New Guid(TimingComment.UniqueRefLocal)
        m_reportSequence = TimingComment.ReportSequence

        Return updateDetail()

    End Function
#End Region

End Class
End Namespace
