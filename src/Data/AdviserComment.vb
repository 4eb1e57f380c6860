' Manages one adviser's comment records for the explorer tree. KeyColumn fixes which adviser's
' comments are listed: getListRows reads them from a view, and loadDetail or mergeDetail loads one
' record into the m_ fields and records the edit mode. updateDetail then writes those fields
' through the add or update stored procedure for that mode, so one of those loaders must run
' first. The popup menu actions change fonts in bulk through LINQ, open the favourites dialog, or
' reset the default font. AdviserCommentDoc and AdviserCommentLine hold the listed comments as a
' plain array of name, category and comment lines.
Imports SoilMate.Data
Imports SoilMate.Linq
Imports System.Data.SqlClient

Namespace Data
Public Class AdviserComment
    Inherits Explorer
    ''' <summary>
    ''' AdviserID = 1 is the only defined key, so KeyColumn rejects any other value, including 0.
    ''' </summary>
    Public Enum KeyCols
        AdviserID = 1
    End Enum

    Protected m_keyCol As KeyCols                       ' KeyCol AdviserID

    ''' <summary>
    ''' Default list order is by name, ascending; updateSortColumn does nothing here, so this order
    ''' is fixed.
    ''' </summary>
    Protected m_sortColumn As String = "AdviserCommentName"
    Protected m_sortSequence As SortSequences = SortSequences.Ascending

    Protected m_adviserCommentID As Long
    Protected m_adviserID As Long
    Protected m_adviserCommentName As String
    Protected m_category As String
    Protected m_comment As String
    Protected m_favourite As Boolean
    ''' <summary>
    ''' Holds DBNull for a new record, the stored value after getDetail, or a Guid after
    ''' mergeDetail; updateDetail sends it only to the add procedure.
    ''' </summary>
    Protected m_uniqueRefLocal As Object

    ''' <summary>
    ''' Kept in a field so AdviserCommentFavourite can rewire or drop this item after the base
    ''' constructor has built it.
    ''' </summary>
    Protected m_favouritesMenu As PopupMenuItem

    Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        MyBase.New()
        KeyColumn(KeyCol, KeyID)
    End Sub

    ''' <summary>
    ''' The enum name becomes m_keyColumn, which getListRows uses as the filter column name, so key
    ''' 1 with KeyID 42 lists rows where AdviserID = 42.
    ''' </summary>
    Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If
        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
        InitialisePopupMenuItems()
    End Sub
    Private Sub InitialisePopupMenuItems()
        ' Favourites and Set Default Font use the single-node delegate, while Change Font uses
        ' menuItemClickDelgateMulti so it receives every selected ID at once.
        m_favouritesMenu = New PopupMenuItem("Favourites", New menuItemClickDelgate(AddressOf Favourites_Click), False, False, _
            False, False, modMain.g_iconFavourite, True, False, False, True)
        m_popupMenuItemCollection.Add(m_favouritesMenu)

        m_popupMenuItemCollection.Add(New PopupMenuItem("Change Font", New menuItemClickDelgateMulti(AddressOf Font_Click), False, False, _
            True, False, modMain.g_iconFont, False, False, True, True))
        m_popupMenuItemCollection.Add(New PopupMenuItem("Set Default Font", New menuItemClickDelgate(AddressOf DefaultFont_Click), False, False, _
            False, False, modMain.g_iconFont, True, False, False, False))
    End Sub
    Private Sub Font_Click(ByVal ExplorerNode As Explorer _
            , ByVal IDCollection As List(Of Integer))

        If IDCollection Is Nothing OrElse IDCollection.Count = 0 Then
            Return '  No Nodes selected
        End If
        Dim fontChosen As Font = GetFont(True)   ' Allow cancel
        If fontChosen IsNot Nothing Then    ' Font selected / not cancelled
            Dim dataContext As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
            ' One query loads all selected rows; IDs with no matching row are simply absent from
            ' the loop.
            Dim adviserComments = (From AdviserComment In dataContext.AdviserComments _
                                 Where IDCollection.Contains(AdviserComment.AdviserCommentID)).ToList
            'Loop thru selected comments
            For Each adviserComment As Linq.AdviserComment In adviserComments
                ' Loading the stored RTF into a RichTextBox, selecting everything and setting Font
                ' lets the control re-serialise the whole comment with the new font; comments
                ' whose text is Nothing are left untouched.
                Using rtf As New Windows.Forms.RichTextBox
                If adviserComment.Comment IsNot Nothing Then
                    rtf.Rtf = adviserComment.Comment
                    rtf.SelectAll()
                    rtf.Font = fontChosen
                    adviserComment.Comment = rtf.Rtf
                End If
                End Using
            Next
            ' Every rewritten comment is saved in a single SubmitChanges call; on an exception
            ' only a message box is shown, and nothing is reported back to the caller.
            Try
                dataContext.SubmitChanges()
            Catch ex As Exception
                MessageBox.Show("Error updating AdviserComments" & vbNewLine & "Error: " & ex.ToString, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub DefaultFont_Click(ByVal ExplorerNode As Explorer _
            , ByVal NodeID As Integer)
        modMain.SetDefaultAdviserFont()
    End Sub
    Private Sub Favourites_Click(ByVal ExplorerNode As Explorer _
            , ByVal NodeID As Integer)

        ' The modal dialog gets this node plus a favourites node for the same adviser; Dispose
        ' runs only after the dialog closes.
        Dim frmAF As Form = New frmAdviserFavourites(Me, New AdviserCommentFavourite(KeyCols.AdviserID, m_keyID))
        frmAF.ShowDialog()
        frmAF.Dispose()
        frmAF = Nothing

    End Sub
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' CInt narrows the Long record ID and throws OverflowException for values outside the
            ' Integer range.
            Return CInt(m_adviserCommentID)
        End Get
    End Property

    '#  #  #  #  #  #  # Add column accessors here #  #  #  #  #  #  '

    Public ReadOnly Property adviserID() As Long
        Get
            Return m_adviserID
        End Get
    End Property
    Public Property AdviserCommentName() As String
        Get
            Return m_adviserCommentName
        End Get
        Set(ByVal Value As String)
            ' Each setter raises m_modified only when the value really changes, so assigning the
            ' same text leaves the record unmodified.
            If m_adviserCommentName <> Value Then
                m_adviserCommentName = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Category() As String
        Get
            Return m_category
        End Get
        Set(ByVal Value As String)
            If m_category <> Value Then
                m_category = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Comment() As String
        Get
            Return m_comment
        End Get
        Set(ByVal Value As String)
            If m_comment <> Value Then
                m_comment = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Favourite() As Boolean
        Get
            Return m_favourite
        End Get
        Set(ByVal Value As Boolean)
            If m_favourite <> Value Then
                m_favourite = Value
                m_modified = True
            End If
        End Set
    End Property

    '#  #  #  #  #  #  End of Column accessors #  #  #  #  #  #  #  '
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
        ' Nothing signals a failed load; the reason is left in m_lastError.
        If loadDetail(editMode, nodeID) Then
            Return New frmDetailAdviserComment(Me)
        Else
            Return Nothing
        End If
    End Function
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

        m_editMode = editMode
        ' For Add the ID stored here is replaced with 0 by addDetail; for Edit it selects the row
        ' getDetail reads.
        m_adviserCommentID = nodeID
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
        ' The key column set by the constructor is required, because the new record takes its
        ' adviser from m_keyID.
        If m_keyColumn = "" Then
            Throw New InvalidKeyColumnException(0)
        End If
        m_adviserCommentID = 0
        m_adviserID = m_keyID     ' may contain value defined by keyColumn()
        m_adviserCommentName = ""
        m_category = ""
        m_comment = ""
        m_favourite = False
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        ' No version is needed for a new record; the add procedure receives UniqueRefLocal (DBNull
        ' here) instead.
        m_updateVer = Nothing
        m_uniqueRefLocal = DBNull.Value
        m_modified = False

        Return True
    End Function
    Private Function getDetail() As Boolean
        Dim dT As DataTable
        dT = m_dataUtil.getData("AdviserComment", "AdviserCommentID", m_adviserCommentID)

        If dT Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        ' Both a missing row and duplicate rows fail, e.g. a deleted record gives "Unexpected
        ' number of records returned 0".
        If dT.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dT.Rows.Count
            Return False
        End If
        Dim dR As DataRow
        dR = dT.Rows(0)
        ' CLng, CStr and CBool throw on DBNull values, which are reported as "Invalid column"; the
        ' date, version and reference columns are kept as Object, so DBNull is accepted there.
        Try
            m_adviserID = CLng(dR("adviserID"))
            m_adviserCommentName = CStr(dR("AdviserCommentName"))
            m_category = CStr(dR("Category"))
            m_comment = CStr(dR("Comment"))
            m_favourite = CBool(dR("Favourite"))
            m_dateCreated = dR("DateCreated")
            m_dateModified = dR("DateModified")
            m_updateVer = dR("UpdateVer")
            m_uniqueRefLocal = dR("UniqueRefLocal")
            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The procedure depends on the mode recorded by loadDetail or mergeDetail, and validation runs
    ''' before any parameter is built, so blank names or categories never reach the database.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim spName As String
        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_AdviserComment_Add"
            Case EditModes.Edit
                spName = "sp_AdviserComment_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If Not validateDetail() Then Return False


        ' Seven slots, indexes 0 to 6, one per procedure parameter.
        Dim parameters(6) As System.Data.SqlClient.SqlParameter
        Dim param As System.Data.SqlClient.SqlParameter = Nothing

        Select Case m_editMode
            Case EditModes.Add
                ' An output parameter that the add procedure fills with the new key; it stays in
                ' param so it can be read back after success.
                param = New SqlParameter("@AdviserCommentID", SqlDbType.Int)
                param.Direction = ParameterDirection.Output
            Case EditModes.Edit
                param = New SqlParameter("@AdviserCommentID", m_adviserCommentID)
        End Select
        parameters(0) = param

        parameters(1) = New SqlParameter("@AdviserID", m_adviserID)
        parameters(2) = New SqlParameter("@AdviserCommentName", m_adviserCommentName)
        parameters(3) = New SqlParameter("@Category", m_category)
        parameters(4) = New SqlParameter("@Comment", m_comment)
        parameters(5) = New SqlParameter("@Favourite", m_favourite)
        ' Slot 6 differs by mode: Add sends UniqueRefLocal, while Edit sends the UpdateVer value
        ' read by getDetail.
        Select Case m_editMode
            Case EditModes.Add
                parameters(6) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
            Case Else
                parameters(6) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            If m_dataUtil.executeSP(spName, parameters, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' Only Add reads the generated key back; after this, ID returns the new
                        ' record's number.
                        m_adviserCommentID = CLng(param.Value)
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

        '#  #  #  #  #  #  Add column validation here #  #  #  #  #  #  '

        If m_adviserCommentName & "" = "" Then
            m_lastError = "Application Comment Name must not be blank"
            Return False
        End If
        If m_category & "" = "" Then
            m_lastError = "Category must not be blank"
            Return False
        End If

        '#  #  #  #  End of Column validation #  #  #  #  #  #  #  '

        Return True
    End Function
    ''' <summary>
    ''' Every ID is validated before anything is deleted, so a validation failure deletes nothing.
    ''' Deletes then run one at a time on the given transaction, and a failure stops the loop with
    ''' earlier rows already deleted within it. The deletion is passed to sendDeletionToCornerPost
    ''' only after all deletes succeed; an empty list deletes nothing and returns True.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        For Each ID As Integer In IDCollection
            If Not validateDeleteDetail(ID) Then
                Return False
            End If
        Next

        For Each ID As Integer In IDCollection
            Dim result As Boolean = m_dataUtil.deleteData("AdviserComment", "AdviserCommentID", ID, transaction)
            If result = False Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next
        DataUtil.sendDeletionToCornerPost("AdviserComment", IDCollection)

        Return True
    End Function
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        '#  #  #  #  #  #  Add Delete validation here #  #  #  #  #  #  '

        m_lastError = ""     ' Reset the error string

        '#  #  #  #  End of Delete validation #  #  #  #  #  #  #  '
        Return True
    End Function
    Public Overrides ReadOnly Property Privilged() As Boolean
        Get
            ' True only when the listed adviser is the current user; AdviserCommentFavourite uses
            ' this to decide which menus remain.
            Return (m_keyID = g_currentUserAdviserID)
        End Get
    End Property

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "AdviserComment"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "AdviserCommentID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' Comments have no children, so the node is always a leaf.
        Return Nothing  ' Defined in database as empty table
    End Function

    Public Overrides Function getColumnID() As String
        Return NodeKeyName
    End Function
    Public Overrides Function getColumnName() As String
        Return "AdviserCommentName"
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        ' Default setup for SearchExplorer child list columns
        Dim list As New ExplorerListColumnCollection
        With list
            ' The first column (ID) is added automatically
            .Add("Category", "Category", 75, FilterColumnTypes.Text)
            .Add("AdviserCommentName", "Name", 110, FilterColumnTypes.Text)
            ' Comments are stored as RTF (Font_Click treats them that way), hence the RTF filter
            ' type.
            .Add("Comment", "Comment", 450, FilterColumnTypes.RTF)
            .Add("Favourite", "Favourite", 55, FilterColumnTypes.YesNo)
            .Add("DateCreated", "Created", 130, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 130, FilterColumnTypes.DateTime)
        End With
        Return list
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        ' Not supported for this derived class
    End Sub
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As  _
        DataTable
        Dim dT As DataTable
        ' The filter argument is ignored: rows come from the view where the key column equals
        ' m_keyID, in the fixed name order.
        dT = m_dataUtil.getData("vw_AdviserComment_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)

        If dT Is Nothing Then m_lastError = m_dataUtil.lastError
        Return dT
    End Function
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        ' Not supported for this derived class
    End Sub
    Public Function getAdviserCommentDoc() As AdviserCommentDoc
        ' On failure Nothing is passed on, with m_lastError already set by getListRows.
        Dim dT As DataTable = getListRows(Nothing)
        If dT Is Nothing Then
            Return Nothing  '  Error set in getListRows
        End If
        Dim adviserCommentDoc As New AdviserCommentDoc
        For Each dR As DataRow In dT.Rows
            ' Concatenating "" turns a DBNull column into an empty string before CStr, so null
            ' columns do not throw.
            Dim adviserCommentName As String = CStr(dR("AdviserCommentName") & "")
            Dim category As String = CStr(dR("Category") & "")
            Dim comment As String = CStr(dR("Comment") & "")
            adviserCommentDoc.Add(adviserCommentName, category, comment)
        Next
        Return adviserCommentDoc
    End Function
    ''' <summary>
    ''' In Edit mode getDetail loads the row first to obtain UpdateVer, and it also overwrites
    ''' m_adviserID with the stored value, so the AdviserID argument only takes effect for Add. The
    ''' merged fields then replace the loaded ones before updateDetail saves them.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal AdviserID As Long _
            , ByVal AdviserComment As MergeDocumentAdviserAdviserComment) As Boolean

        m_editMode = editMode
        m_adviserCommentID = nodeID
        m_adviserID = AdviserID
        If m_editMode = EditModes.Edit Then
            If Not getDetail() Then Return False
        End If

        m_adviserCommentName = AdviserComment.AdviserCommentName
        m_category = AdviserComment.Category
        m_comment = AdviserComment.Comment
        m_favourite = AdviserComment.Favourite
        ' New Guid throws FormatException for text that is not a GUID, and that exception is not
        ' caught here; in Edit mode this value is not sent.
        m_uniqueRefLocal = New Guid(AdviserComment.UniqueRefLocal)


        Return updateDetail()

    End Function

End Class

Public Class AdviserCommentDoc
    ''' <summary>
    ''' Nothing until the first Add, so a document built from an empty list has no array at all.
    ''' </summary>
    Public AdviserCommentLines() As AdviserCommentLine
    Public Sub Add(ByVal AdviserCommentLine As AdviserCommentLine)
        Dim newElement As Integer
        If AdviserCommentLines Is Nothing Then
            newElement = 0
        Else
            ' With 3 lines already stored, newElement is 3 and ReDim Preserve to (3) gives four
            ' slots, with the new line placed at index 3.
            newElement = AdviserCommentLines.Length
        End If
        ReDim Preserve AdviserCommentLines(newElement)
        AdviserCommentLines(newElement) = AdviserCommentLine
    End Sub
    Public Sub Add(ByVal AdviserCommentName As String, ByVal Category As String, ByVal Comment As String)
        Dim adviserCommentLine As New AdviserCommentLine
        ' Null characters are stripped from the comment text before it is stored.
        Comment = Replace(Comment, vbNullChar, "")
        With adviserCommentLine
            .AdviserCommentName = AdviserCommentName
            .Category = Category
            .Comment = Comment
        End With
        Add(adviserCommentLine)
    End Sub
End Class
Public Class AdviserCommentLine
    Public AdviserCommentName As String
    Public Category As String
    Public Comment As String

    Public Function Clone() As AdviserCommentLine
        ' A shallow copy; the fields are strings, so the copy shares no changeable state.
        Return CType(Me.MemberwiseClone, AdviserCommentLine)
    End Function
End Class
End Namespace
