Imports System.Windows.Forms

Namespace Data
''' <summary>
''' Explorer node over the RALTEVIA_GrainGrade table. It is read-only: the add, edit and delete menu
''' items are removed, and updateDetail and deleteDetail return False without writing.
''' </summary>
Public Class RALTEVIA_GrainGrade
    Inherits Explorer
    ' Purpose : Business Layer class for RALTEVIA Grain Grades.
    '------------------------------------------------------------------------
    ' Member variables..
    '------------------------------------------------------------------------
    Protected m_sortColumn As String = "Description"
    Protected m_sortSequence As SortSequences = SortSequences.Ascending
    Protected m_grainGradeID As Integer
    Protected m_description As String
    Protected m_basePrice As Double
    Protected m_active As Boolean

    '------------------------------------------------------------------------
    ' Class constructor
    '------------------------------------------------------------------------
    Public Sub New()
        ' Removing the default menu items here stops the explorer from offering add, edit or
        ' delete for grain grades.
        InitialisePopupMenuItems()
    End Sub

    Private Sub InitialisePopupMenuItems()
        '' Set default menus (override as required).
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()

    End Sub

    '-------------------------------------------------------------------------------
    ' Get the RALTEVIA_GrainGradeID.
    '-------------------------------------------------------------------------------
    Public Overrides ReadOnly Property ID() As Integer
        ' Purpose : Get the RALTEVIA_GrainGradeID.
        '-----------------------------------------------------------------------
        Get
            Return m_grainGradeID
        End Get
    End Property

    '-------------------------------------------------------------------------------
    ' Property : RALTEVIA Grain Grade description
    '-------------------------------------------------------------------------------
    Public Property Description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            ' Modified is flagged only when the value actually changes. VB string comparison
            ' treats Nothing and "" as equal, so setting "" over an unset description does not
            ' flag a change.
            If m_description <> Value Then
                m_description = Value
                m_modified = True
            End If
        End Set
    End Property
    '-------------------------------------------------------------------------------
    ' Property : RALTEVIA BasePrice.
    '-------------------------------------------------------------------------------
    Public Property BasePrice() As Double
        ' Purpose : Set / get the property.
        '-----------------------------------------------------------------------
        Get
            Return m_basePrice
        End Get
        Set(ByVal Value As Double)
            If m_basePrice <> Value Then
                m_basePrice = Value
                m_modified = True
            End If
        End Set
    End Property


    '-------------------------------------------------------------------------------
    ' Property : RALTEVIA Active.
    '-------------------------------------------------------------------------------
    Public Property Active() As Boolean
        ' Purpose : Set / get the property.
        '-----------------------------------------------------------------------
        Get
            Return m_active
        End Get
        Set(ByVal Value As Boolean)
            If m_active <> Value Then
                m_active = Value
                m_modified = True
            End If
        End Set
    End Property

    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
        Return Nothing
    End Function

    ''' <summary>
    ''' Only Edit mode loads anything. Every other mode records "Undefined edit mode" in m_lastError
    ''' and returns False.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        ' Purpose : Load the businesss object instance.
        '----------------------------------------------------------------------------------
        m_editMode = editMode
        ' nodeID is a Long narrowed to Integer. An ID beyond the Integer range throws
        ' OverflowException here, after m_editMode has already been set.
        m_grainGradeID = nodeID
        '..what editMode are we using..
        Select Case m_editMode
            Case EditModes.Edit
                '..then load it from storage..
                Return getDetail()
        End Select
        m_lastError = "Undefined edit mode: " & m_editMode.ToString
        Return False

    End Function

    ''' <summary>
    ''' Needs exactly one row for the ID. No row (an unknown ID) or several rows both fail, with the
    ''' row count in m_lastError.
    ''' </summary>
    Private Function getDetail() As Boolean
        ' Purpose : Get the Grain Grade
        '-----------------------------------------------------------------------
        Dim l_dataTable As DataTable
        Dim l_datarow As DataRow

        '..get the data..
        l_dataTable = m_dataUtil.getData("RALTEVIA_GrainGrade", "GrainGradeID", m_grainGradeID)

        '..check the response..
        If l_dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        '..check number of rows returned..
        If l_dataTable.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " + CStr(l_dataTable.Rows.Count)
            getDetail = False
            Return False
        End If
        '..ok, now populate member variables from the datarow object..
        l_datarow = l_dataTable.Rows(0)
        ' Fields are assigned directly rather than through the properties, so the load raises no
        ' modified flag. A NULL in any of these columns fails the conversion and is reported as
        ' "Invalid column".
        Try
            m_description = l_datarow.Item("Description")
            m_basePrice = l_datarow.Item("BasePrice")
            m_active = l_datarow.Item("Active")
            m_updateVer = l_datarow.Item("UpdateVer")
            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " + ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False without setting m_lastError, so a caller that shows m_lastError sees whatever
    ''' message was there before.
    ''' </summary>
    Public Overrides Function updateDetail(ByVal Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Return False
    End Function

    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), ByVal Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Return False
    End Function

    ' **********************************************
    '   Explorer class overrides (mandatory)
    ' **********************************************
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "RALTEVIA_GrainGrade"
        End Get
    End Property
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "GrainGradeID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' Purpose : This method is called when a child entity is requested for explorer
        '           views that have 3 or more nodes.
        '----------------------------------------------------------------------------------
        Return Nothing
    End Function

    Public Overrides Function getColumnID() As String
        getColumnID = Me.NodeKeyName
    End Function
    Public Overrides Function getColumnName() As String
        getColumnName = "Name"
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        ' Purpose : This method returns the default GetListRows() columns
        '----------------------------------------------------------------------------------
        Dim l_listColumns As ExplorerListColumnCollection = Nothing

        l_listColumns = New ExplorerListColumnCollection
        With l_listColumns
            ' This is the only list column, and its key must match a column returned by
            ' vw_RALTEVIA_GrainGrade_List.
            .Add("Description", 250, FilterColumnTypes.Text)
        End With
        Return l_listColumns

    End Function
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        ' Purpose : This method returns the default GetListRows() columns
        '----------------------------------------------------------------------------------
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        ' Purpose : Save the ListRows() columns
        '----------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Rows are filtered by the inherited key column and ID and sorted by m_sortColumn, Description
    ''' ascending. updateSortColumn keeps nothing, so that order never changes. On failure, Nothing
    ''' is returned and the data layer's error is copied to m_lastError.
    ''' </summary>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        ' Purpose : Return a DataTable containing the Grain Grades.
        '-----------------------------------------------------------------------
        getListRows = m_dataUtil.getData("vw_RALTEVIA_GrainGrade_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        If getListRows Is Nothing Then m_lastError = m_dataUtil.lastError
    End Function
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

    End Sub


    ''' <summary>
    ''' Returns the price increments of one grade sorted by ProteinPercent ascending, so callers can
    ''' walk them from the lowest protein band upward. On failure it returns Nothing and sets
    ''' m_lastError.
    ''' </summary>
    Public Function getGrainGrainIncrement(GrainGradeID As Integer) As DataTable
        '' Purpose : Return a DataTable containing the increments of a Grain Grade.
        getGrainGrainIncrement = m_dataUtil.getData("RALTEVIA_GrainGradeIncrement", "GrainGradeID", CLng(GrainGradeID), "ProteinPercent", SortSequences.Ascending)
        If getGrainGrainIncrement Is Nothing Then m_lastError = m_dataUtil.lastError
        Return getGrainGrainIncrement

    End Function

End Class
End Namespace
