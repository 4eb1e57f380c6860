' Presents location records as a read-only explorer node that can list locations and load one by
' ID, but offers no add, edit, save or delete. The constructor removes the default add, edit and
' delete menu items. formDetail, updateDetail and deleteDetail always return failure. The only
' working paths are getListRows for the list and loadDetail in Edit mode, which reads one row into
' LocationName. Failures are reported through m_lastError rather than exceptions.
Namespace Data
    Public Class Location

        Inherits Data.Explorer

        ''' <summary>
        ''' Sort order used by getListRows. updateSortColumn is empty, so the list always comes back
        ''' ordered by LocationName ascending.
        ''' </summary>
        Private m_sortColumn As String = "LocationName"
        Private m_sortSequence As SortSequences = SortSequences.Ascending

        ''' <summary>
        ''' Set from the nodeID passed to formDetail or loadDetail, and used by getDetail as the key
        ''' to look up.
        ''' </summary>
        Private m_locationID As Long

        Private m_locationName As String

        Public Sub New()
            InitialisePopupMenuItems()
        End Sub

        ' initialise the popup menu items that appear when user right clicks in explorer
        Private Sub InitialisePopupMenuItems()

            ' remove add/edit/delete menu items
            RemoveDefaultAddMenuItem()
            RemoveDefaultEditMenuItem()
            RemoveDefaultDeleteMenuItem()

        End Sub

        ''' <summary>
        ''' CInt throws an OverflowException if the stored Long is outside the Integer range.
        ''' </summary>
        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return CInt(m_locationID)
            End Get
        End Property


        Public ReadOnly Property LocationName As String
            Get
                Return m_locationName
            End Get
        End Property


        ''' <summary>
        ''' Locations have no detail form. The mode and ID are recorded, an error is set and Nothing
        ''' is returned for every edit mode.
        ''' </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form

            m_editMode = editMode
            m_locationID = nodeID

            m_lastError = "Undefined edit mode: " & m_editMode.ToString
            Return Nothing

        End Function

        ''' <summary>
        ''' Only Edit mode loads anything. Add or any other mode falls through to the error and
        ''' returns False.
        ''' </summary>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

            m_editMode = editMode
            m_locationID = nodeID

            Select Case m_editMode
                Case EditModes.Edit
                    Return getDetail()
            End Select

            m_lastError = "Undefined edit mode: " & m_editMode.ToString
            Return False

        End Function

        ''' <summary>
        ''' Deletion is never supported. False is returned without setting m_lastError, so callers
        ''' get no message.
        ''' </summary>
        Public Overrides Function deleteDetail(IDCollection As System.Collections.Generic.List(Of Integer), Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

            Return False

        End Function

        Private Function getDetail() As Boolean

            ' get row from database reflecting supplied keys

            Dim rowData As DataTable
            Dim row As DataRow
            Dim rowCount As Integer


            rowData = m_dataUtil.getData("Location", "LocationID", m_locationID)
            If rowData Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If

            rowCount = rowData.Rows.Count
            ' Zero rows (an unknown ID) and more than one row both count as failure; for example,
            ' a count of 0 gives "Unexpected number of records returned 0".
            If rowCount <> 1 Then
                m_lastError = "Unexpected number of records returned " & rowCount
                Return False
            End If

            ' update member vars from retrieved row
            row = rowData.Rows(0)

            Try

                ' Appending an empty string turns a DBNull name into "" instead of letting CStr
                ' throw. A missing column still throws and is caught below.
                m_locationName = CStr(row("LocationName") & "")

                m_modified = False

                Return True

            Catch ex As Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Always fails, whatever the mode, since locations are never saved here.
        ''' </summary>
        Public Overrides Function updateDetail(Optional transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
            Return False

        End Function


        Public Overrides ReadOnly Property NodeName As String
            Get
                Return "Location"
            End Get
        End Property

        Public Overrides ReadOnly Property NodeKeyName As String
            Get
                Return "LocationID"
            End Get
        End Property

        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Return Nothing
        End Function

        Public Overrides Function getColumnID() As String
            Return NodeKeyName
        End Function

        Public Overrides Function getColumnName() As String
            Return "LocationName"
        End Function

        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

            Dim columns As New ExplorerListColumnCollection

            With columns
                .Add("LocationName", "Location Name", 300, FilterColumnTypes.Text)
            End With

            Return columns

        End Function

        Public Overrides Function getListRowsColumns() As Data.ExplorerListColumnCollection

            Return defaultListColumns()

        End Function

        Public Overrides Sub updateListColumns(ByVal columns As Data.ExplorerListColumnCollection)


        End Sub

        ''' <summary>
        ''' Filters the list view on the inherited key column and ID; ExplorerFilter is not used.
        ''' </summary>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable

            Dim dt As DataTable

            dt = m_dataUtil.getData("vw_Location_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
            If dt Is Nothing Then m_lastError = m_dataUtil.lastError

            Return dt

        End Function

        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

        End Sub


    End Class
End Namespace
