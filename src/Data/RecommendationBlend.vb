' Holds one row of the RecommendationBlend table for the explorer framework, plus a comparer that
' orders boxed values as Long. loadDetail records the edit mode and row ID, then either resets
' every field for a new row or reads the single matching row. The property setters change fields
' and set m_modified when the value differs. updateDetail sends the fields to the add or update
' stored procedure chosen by that same edit mode, so loadDetail or MergeDetail must run first.
' getListRows lists rows for the key set through KeyColumn, and deleteDetail removes rows by ID.
Imports System.Collections
Imports System.Data.SqlClient

Namespace Data
    Public Class LongComparer
        Implements IComparer

        ''' <summary>
        ''' Converts both boxed values with CLng and compares the Longs, so 3 and the string "10"
        ''' order as 3 before 10 rather than as text. A value CLng cannot convert makes Compare
        ''' throw.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim first As Long = CLng(x)
            Dim second As Long = CLng(y)
            Return first.CompareTo(second)
        End Function
    End Class

    Public Class RecommendationBlend : Inherits Explorer
        ''' <summary>
        ''' Which key filters the list. It stays 0 until KeyColumn succeeds, because the
        ''' parameterless constructor sets no key.
        ''' </summary>
        Private m_keyCol As KeyCols
        ''' <summary>
        ''' Sort column handed to getListRows. updateSortColumn does nothing, so lists always come
        ''' back ordered by Sequence.
        ''' </summary>
        Private m_sortColumn As String = "Sequence"
        Private m_sortSequence As SortSequences = SortSequences.Ascending
        Private m_recommendationBlendID As Long
        Private m_recommendationID As Long
        ''' <summary>
        ''' This and the other blend ID are held as Object so a DBNull from the row can be kept as
        ''' it is. addDetail starts both at DBNull.Value, and updateDetail passes them through
        ''' DataUtil.longToNull.
        ''' </summary>
        Private m_FPDBlendID As Object
        Private m_otherBlendID As Object
        Private m_applicationCommentID As Long
        Private m_timingCommentID As Long
        Private m_FPDApplicationTypeID As Long
        Private m_sequence As Long
        Private m_CropCycleID As Nullable(Of Integer)

        Public Enum KeyCols
            RecommendationID = 1
        End Enum
        ''' <summary>
        ''' Builds a node with no key column, so KeyColumn must be called before getListRows has a
        ''' key to filter on.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            m_keyCol = 0
            InitialisePopupMenuItems()
        End Sub
        ''' <summary>
        ''' Sets the key through KeyColumn, so an undefined KeyCol throws here before the menu items
        ''' are set up.
        ''' </summary>
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            MyBase.new()
            KeyColumn(KeyCol, KeyID)
            InitialisePopupMenuItems()
        End Sub
        Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            ' Only values defined in KeyCols pass. With just RecommendationID = 1 defined, a
            ' KeyCol of 0 or 2 throws InvalidKeyColumnException and leaves the previous key
            ' unchanged.
            If [Enum].IsDefined(GetType(KeyCols), KeyCol) = False Then Throw New InvalidKeyColumnException(KeyCol)
            m_keyCol = KeyCol
            ' The enum name, here "RecommendationID", becomes the column that getListRows filters
            ' on, with m_keyID as its value.
            m_keyColumn = KeyCol.ToString()
            m_keyID = KeyID
        End Sub

        ''' <summary>
        ''' Both constructors run this, so every instance makes the three base calls named for the
        ''' default Add, Edit and Delete menu items.
        ''' </summary>
        Private Sub InitialisePopupMenuItems()
            RemoveDefaultAddMenuItem()
            RemoveDefaultEditMenuItem()
            RemoveDefaultDeleteMenuItem()
        End Sub

        ''' <summary>
        ''' Returns the row ID stored by loadDetail, or the one read from the output parameter after
        ''' an add.
        ''' </summary>
        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return m_recommendationBlendID
            End Get
        End Property
        Public Property recommendationID() As Long
            Get
                recommendationID = m_recommendationID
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
                ' Compares the two values as text through &, so a boxed Long 5 and a boxed Integer
                ' 5 count as equal and do not mark the record modified. Only a change in the text
                ' form sets m_modified.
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
        Public Property CropCycleID() As Nullable(Of Integer)
            Get
                Return m_CropCycleID
            End Get
            Set(ByVal value As Nullable(Of Integer))
                ' Stores the value without a change check and leaves m_modified as it is, unlike
                ' the other setters.
                m_CropCycleID = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing for every mode, so this node has no detail form.
        ''' </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
            Return Nothing
        End Function
        ''' <summary>
        ''' Mode and ID are stored before branching because getDetail, and later updateDetail, read
        ''' them. Any mode other than Add or Edit returns False with m_lastError set.
        ''' </summary>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
            m_editMode = editMode
            m_recommendationBlendID = nodeID
            Select Case m_editMode
                Case EditModes.Add : Return addDetail()
                Case EditModes.Edit : Return getDetail()
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString()
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Resets every field to an empty new record: IDs and sequence to 0, both blend IDs to
        ''' DBNull.Value, the crop cycle to no value and m_updateVer to Nothing. It also clears
        ''' m_modified, so an untouched new record starts unmodified.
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
            m_CropCycleID = Nothing
            Return True
        End Function

        Private Function getDetail() As Boolean
            ' Asks m_dataUtil for the row whose RecommendationBlendID equals the ID stored by
            ' loadDetail. A Nothing result means the read failed, and its error is copied.
            Dim rec As DataTable = m_dataUtil.getData("RecommendationBlend", "RecommendationBlendID", m_recommendationBlendID)
            If rec Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
            ' Exactly one row must come back. An unknown ID (zero rows) and a duplicate (two rows)
            ' both fail, for example with "Unexpected number of records returned 0".
            If rec.Rows.Count <> 1 Then m_lastError = "Unexpected number of records returned " & rec.Rows.Count : Return False

            Dim myRow As DataRow
            myRow = rec.Rows(0)
            ' Column reads sit inside the Try, so a missing column, or a value that will not
            ' convert into its Long field, is reported as "Invalid column - " plus the exception
            ' text instead of escaping.
            Try
                m_recommendationID = myRow("RecommendationID")
                m_FPDBlendID = myRow("FPDBlendID")
                m_otherBlendID = myRow("OtherBlendID")
                m_applicationCommentID = myRow("ApplicationCommentID")
                m_timingCommentID = myRow("TimingCommentID")
                m_FPDApplicationTypeID = myRow("FPDApplicationTypeID")
                m_sequence = myRow("Sequence")
                ' Created and modified dates are set to DBNull.Value rather than read from the
                ' row.
                m_dateCreated = DBNull.Value
                m_dateModified = DBNull.Value
                ' Kept so that an update in Edit mode can send it back as @UpdateVer.
                m_updateVer = myRow("UpdateVer")
                m_modified = False
                m_CropCycleID = DataUtil.convNullableInteger(myRow("Sugar_CropCycleID"))
                Return True

            Catch ex As Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Needs m_editMode from loadDetail or MergeDetail, because the mode chooses the stored
        ''' procedure, the array size and whether the ID is input or output. The optional
        ''' transaction is passed straight to executeSP.
        ''' </summary>
        Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            Dim spName As String
            Dim pCount As Integer
            Select Case m_editMode
                ' VB array bounds are upper indexes, so pCount 8 gives nine slots (0 to 8) for
                ' Add. pCount 9 gives ten slots (0 to 9) for Edit, whose extra slot holds
                ' @UpdateVer.
                Case EditModes.Add : spName = "sp_RecommendationBlend_Add" : pCount = 8
                Case EditModes.Edit : spName = "sp_RecommendationBlend_Update" : pCount = 9
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString() & ")"
                    Return False
            End Select

            If validateDetail() = False Then Return False
            Dim pars(pCount) As SqlParameter
            Dim parID As SqlParameter = Nothing
            Select Case m_editMode
                ' In Add mode the ID is an Int output parameter for the procedure to fill. In Edit
                ' mode it carries the existing row ID as input.
                Case EditModes.Add : parID = New SqlParameter("@RecommendationBlendID", SqlDbType.Int) : parID.Direction = ParameterDirection.Output
                Case EditModes.Edit : parID = New SqlParameter("@RecommendationBlendID", m_recommendationBlendID)
            End Select
            pars(0) = parID
            pars(1) = New SqlParameter("@RecommendationID", m_recommendationID)
            ' Both Object-held blend IDs go through DataUtil.longToNull before being sent.
            pars(2) = New SqlParameter("@FPDBlendID", DataUtil.longToNull(m_FPDBlendID))
            pars(3) = New SqlParameter("@OtherBlendID", DataUtil.longToNull(m_otherBlendID))
            pars(4) = New SqlParameter("@ApplicationCommentID", m_applicationCommentID)
            pars(5) = New SqlParameter("@TimingCommentID", m_timingCommentID)
            pars(6) = New SqlParameter("@FPDApplicationTypeID", m_FPDApplicationTypeID)
            pars(7) = New SqlParameter("@Sequence", m_sequence)
            ' The crop cycle is sent as its Nullable value in both modes.
            pars(8) = New SqlParameter("@Sugar_CropCycleID", m_CropCycleID)
            Select Case m_editMode
                Case EditModes.Edit
                    pars(9) = New SqlParameter("@UpdateVer", m_updateVer)
            End Select

            Try
                If m_dataUtil.executeSP(spName, pars, transaction) Then
                    Select Case m_editMode
                        ' Only after a successful Add is the new ID read back from the output
                        ' parameter, so ID reports the inserted row from then on.
                        Case EditModes.Add : m_recommendationBlendID = parID.Value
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
        ''' Runs the delete procedure once per ID in list order, inside the given transaction if
        ''' there is one. The first failure stops the loop and returns False, leaving earlier
        ''' deletes to whatever the caller does with the transaction. An empty list runs no deletes
        ''' but still reaches the notification and returns True.
        ''' </summary>
        Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
            For Each nodeID As Integer In IDCollection
                Dim pars(0) As SqlParameter
                pars(0) = New SqlParameter("@RecommendationBlendID", nodeID)

                Dim ok As Boolean = m_dataUtil.executeSP("sp_RecommendationBlend_Delete", pars, transaction)
                If ok = False Then m_lastError = m_dataUtil.lastError : Return False
            Next
            ' Reached only when every delete succeeded; it passes the table name and the whole ID
            ' list.
            DataUtil.sendDeletionToCornerPost("RecommendationBlend", IDCollection)
            Return True
        End Function

        ''' <summary>
        ''' Returns True for every state, so updateDetail is never stopped here.
        ''' </summary>
        Private Function validateDetail() As Boolean
            Return True
        End Function

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return "RecommendationBlend"
            End Get
        End Property
        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                Return "RecommendationBlendID"
            End Get
        End Property
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Return Nothing
        End Function
        Public Overrides Function getColumnID() As String
            Return Me.NodeKeyName
        End Function
        Public Overrides Function getColumnName() As String
            ' Matches the first list column built by defaultListColumns.
            Return "BlendName"
        End Function
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            Dim columns As ExplorerListColumnCollection = New ExplorerListColumnCollection
            With columns
                .Add("BlendName", "Product Name", 150, FilterColumnTypes.Text)
                .Add("ApplicationCommentName", "Application Comment", 150, FilterColumnTypes.Text)
                .Add("TimingCommentName", "Timing Comment", 150, FilterColumnTypes.Text)
                .Add("ApplicationTypeName", "Application Type", 100, FilterColumnTypes.Text)
            End With
            Return columns
        End Function
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            Return defaultListColumns()
        End Function
        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        End Sub
        ''' <summary>
        ''' Ignores ExplorerFilter. It reads vw_RecommendationBlend_List rows where the KeyColumn
        ''' column equals m_keyID, ordered by m_sortColumn ascending, and returns Nothing with
        ''' m_lastError set when the read fails.
        ''' </summary>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
            Dim dt As DataTable
            dt = m_dataUtil.getData("vw_RecommendationBlend_List", m_keyColumn, m_keyID, m_sortColumn, SortSequences.Ascending)
            If dt Is Nothing Then m_lastError = m_dataUtil.lastError
            Return dt
        End Function
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        End Sub
        ''' <summary>
        ''' Fills the fields from a merge document entry and the IDs resolved by the caller, then
        ''' saves through updateDetail with no transaction. m_recommendationBlendID is not set here,
        ''' so in Edit mode the row updated is whatever ID this instance already holds.
        ''' </summary>
        Public Function MergeDetail(ByVal editMode As EditModes, ByVal RecommendationID As Long, ByVal RecommendationBlend As MergeDocumentRecommendationRecommendationBlend, ByVal TimingCommentID As Long, ByVal ApplicationCommentID As Long, ByVal OtherBlendID As Long) As Boolean
            m_editMode = editMode
            m_recommendationID = RecommendationID
            ' The other blend ID and the FPD blend ID each go through MergeValue together with
            ' their Specified flag from the document entry.
            m_otherBlendID = MergeValue(OtherBlendID, RecommendationBlend.OtherBlendIDSpecified)
            m_applicationCommentID = ApplicationCommentID
            m_timingCommentID = TimingCommentID
            m_FPDBlendID = MergeValue(RecommendationBlend.FPDBlendID, RecommendationBlend.FPDBlendIDSpecified)
            m_FPDApplicationTypeID = RecommendationBlend.FPDApplicationTypeID
            m_sequence = RecommendationBlend.Sequence
            m_CropCycleID = RecommendationBlend.Sugar_CropCycleID
            Return updateDetail()
        End Function
    End Class
End Namespace
