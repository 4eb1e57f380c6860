' Presents evaluations as a read-only Explorer node: the add, edit and delete menu items are
' removed, and updateDetail and deleteDetail always return False. loadDetail in Edit mode reads
' one Evaluation row into the name, crop and typical-yield fields, which are exposed through
' read-only properties. getListRows builds the list SQL from the current user's licence details.
' defaultListColumns names the columns that list shows, so its keys must match the aliases in that
' SELECT.
Imports System.Windows.Forms

Namespace Data
Public Class Evaluation
   Inherits Explorer
    ' Purpose : Class for Evaluation table.
    '------------------------------------------------------------------------
    ' Member variables..
    '------------------------------------------------------------------------
    Private m_sortColumn As String = "EvaluationName"
    Private m_sortSequence As SortSequences = SortSequences.Ascending
    ''' <summary>
    ''' Set by formDetail or loadDetail from the node ID, and used by getDetail as the lookup key.
    ''' </summary>
    Private m_evaluationID As Long
    Private m_evaluationName As String
    Private m_cropID As Long
    Private m_typicalYield As String

    '------------------------------------------------------------------------
    ' Class constructor
    '------------------------------------------------------------------------
    Public Sub New()
        InitialisePopupMenuItems()
    End Sub

    Private Sub InitialisePopupMenuItems()
        '' Set default menus (override as required).
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()

    End Sub

    '-------------------------------------------------------------------------------
    ' Get the EvaluationID.
    '-------------------------------------------------------------------------------
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' Narrows the Long key to Integer, so keys beyond Integer range raise
            ' OverflowException.
            Return m_evaluationID
        End Get
    End Property

    '-------------------------------------------------------------------------------
    ' Property : EvaluationName.
    '-------------------------------------------------------------------------------
    Public ReadOnly Property EvaluationName() As String
        Get
            Return m_evaluationName
        End Get
    End Property
    '-------------------------------------------------------------------------------
    ' Property : CropID.
    '-------------------------------------------------------------------------------
    Public ReadOnly Property CropID() As Long
        Get
            Return m_cropID
        End Get
    End Property
    '-------------------------------------------------------------------------------
    ' Property : TypicalYield.
    '-------------------------------------------------------------------------------
    Public ReadOnly Property TypicalYield() As String
        Get
            Return m_typicalYield
        End Get
    End Property


    ''' <summary>
    ''' Stores the mode and ID but returns no form for any mode, leaving the mode named in
    ''' m_lastError.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
        Me.m_editMode = editMode
        Me.m_evaluationID = nodeID

        m_lastError = "Undefined edit mode: " & m_editMode.ToString
        Return Nothing
    End Function

    ''' <summary>
    ''' Only Edit mode reaches getDetail; every other mode returns False with the mode named in
    ''' m_lastError.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        ' Purpose : Load the businesss object instance.
        '----------------------------------------------------------------------------------
        m_editMode = editMode
        m_evaluationID = nodeID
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
    ''' Returns False without setting m_lastError, so that field still holds whatever an earlier
    ''' call left in it.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), ByVal Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Succeeds only when exactly one Evaluation row matches m_evaluationID; zero or several
    ''' matching rows fail with the count in m_lastError.
    ''' </summary>
    Private Function getDetail() As Boolean
        ' Purpose : Get the Evaluation
        '-----------------------------------------------------------------------
        Dim l_dataTable As DataTable
        Dim l_datarow As DataRow

        '..get the data..
        l_dataTable = m_dataUtil.getData("Evaluation", "EvaluationID", m_evaluationID)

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
        Try
            ' Appending an empty string turns a DBNull name into "" instead of throwing, and
            ' TypicalYield gets the same treatment. CropID has no such guard, so a null CropID
            ' throws and is reported as an invalid column.
            m_evaluationName = l_datarow.Item("EvaluationName") & ""
            m_cropID = l_datarow.Item("CropID")
            m_typicalYield = l_datarow.Item("TypicalYield") & ""

            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " + ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Always fails, and the message names whatever edit mode was last stored.
    ''' </summary>
    Public Overrides Function updateDetail(ByVal Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
        Return False
    End Function

    ' **********************************************
    '   Explorer class overrides (mandatory)
    ' **********************************************
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Evaluation"
        End Get
    End Property
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "EvaluationID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' Purpose : This method is called when a child entity is requested for explorer
        '           views that have 3 or more nodes.
        '----------------------------------------------------------------------------------
        Return Nothing
    End Function
    Public Overrides Function getColumnID() As String
        Return Me.NodeKeyName
    End Function
    ''' <summary>
    ''' Must match the EvaluationName column selected in getListRows.
    ''' </summary>
    Public Overrides Function getColumnName() As String
        Return "EvaluationName"
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        ' Purpose : This method returns the default GetListRows() columns
        '----------------------------------------------------------------------------------
        Dim l_listColumns As ExplorerListColumnCollection

        l_listColumns = New ExplorerListColumnCollection
        With l_listColumns
            ' Each key must equal a column in the SELECT built by getListRows: EvaluationName,
            ' plus the aliases Crop, CropType and SampleType.
            .Add("EvaluationName", "Evaluation Name", 300, FilterColumnTypes.Text)
            .Add("Crop", 100, FilterColumnTypes.Text)
            .Add("CropType", 100, FilterColumnTypes.Text)
            .Add("SampleType", "Sample Type", 100, FilterColumnTypes.Text)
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

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        ' Purpose : Return a DataTable containing the active Evaluations of the licenced enterprises.
        '-----------------------------------------------------------------------
        Dim l_sql As String
        '..load the SQL statement..
        l_sql = "SELECT DISTINCT Evaluation.EvaluationID, Evaluation.EvaluationRef, Evaluation.EvaluationName,"
        l_sql &= " Ref_Crop.Description AS Crop, Ref_CropType.Description AS CropType, Ref_SampleType.Description AS SampleType"
        l_sql &= " FROM Evaluation"
        ' The DISTINCT in the SELECT collapses the repeated rows this join produces. For example,
        ' an evaluation tied to enterprises 3 and 7, both licensed, joins twice but is listed
        ' once.
        l_sql &= " INNER JOIN EvaluationEnterprise ON Evaluation.EvaluationID = EvaluationEnterprise.EvaluationID"
        ' These inner joins drop any evaluation whose crop, crop type or sample type has no
        ' reference row.
        l_sql &= " INNER JOIN Ref_Crop ON Evaluation.CropID = Ref_Crop.CropID"
        l_sql &= " INNER JOIN Ref_SampleType ON Evaluation.SampleTypeID = Ref_SampleType.SampleTypeID"
        l_sql &= " INNER JOIN Ref_CropType ON Ref_Crop.CropTypeID = Ref_CropType.CropTypeID"
        l_sql &= " WHERE Evaluation.Active = 1"
        ' LicencedEnterprises is placed straight into the IN list, so it must be a non-empty,
        ' comma-separated list of enterprise IDs for the statement to be valid SQL.
        l_sql &= " AND EvaluationEnterprise.EnterpriseID IN (" & g_currentUserLicenceDetail.LicencedEnterprises & ")"

        ' Users without the developer option see only evaluations flagged as neither development
        ' nor template.
        If Not g_currentUserLicenceDetail.ShowEvaluationDeveloper Then
            l_sql &= " AND Evaluation.IsDevelopment = 0 AND Evaluation.IsTemplate = 0"
        End If

        ' m_sortColumn and m_sortSequence are private and set only at declaration, and
        ' updateSortColumn is empty. Every call therefore orders the list by EvaluationName
        ' ascending.
        l_sql &= " ORDER BY " & m_sortColumn & " " & m_dataUtil.getSortSequenceText(m_sortSequence)

        ' When getData returns Nothing, that Nothing is returned unchanged and the data utility's
        ' error is copied to m_lastError.
        getListRows = m_dataUtil.getData(l_sql)
        If getListRows Is Nothing Then m_lastError = m_dataUtil.lastError
    End Function

    ''' <summary>
    ''' Ignores the requested column and sequence, so the explorer cannot change the list order.
    ''' </summary>
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

    End Sub
End Class
End Namespace
