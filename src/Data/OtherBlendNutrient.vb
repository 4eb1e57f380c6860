' Loads, creates and saves one row of the OtherBlendNutrient table, which ties a nutrient and its
' percentage to an other blend, through the inherited Explorer data helper. loadDetail picks the
' lookup path: by the row's own ID, by the OtherBlendID and NutrientID pair, or none for a new
' record. Loading fills the private fields and clears the inherited modified flag, and the
' property setters raise it again on real changes. updateDetail adds or updates through stored
' procedures, choosing by whether the ID is still 0, and mergeDetail chains loading, copying from
' a merge document and saving in one call. The list, child and form members of the Explorer
' contract return empty results here.
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports SoilMate.Data


Namespace Data

Public Class OtherBlendNutrient
    Inherits Explorer

    Private m_sortColumn As String = "NutrientPercent"
    Private m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' Stays 0 until a row is loaded or added; updateDetail treats 0 as not yet in the database and
    ''' takes the add path.
    ''' </summary>
    Private m_otherBlendNutrientID As Int64 = 0

    Private m_otherBlendID As Int64 = 0
    Private m_nutrientID As Int64 = 0
    Private m_nutrientPercent As Double
    ''' <summary>
    ''' Held as Object so it can carry whatever the loaded row holds or the Guid built in
    ''' mergeDetail; it is sent only when a row is added.
    ''' </summary>
    Private m_uniqueRefLocal As Object

    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_otherBlendNutrientID
        End Get
    End Property
    Public Property OtherBlendID() As Int64
        Get
            Return m_otherBlendID
        End Get
        Set(ByVal Value As Int64)
            ' Assigning an equal value returns early, so the modified flag is raised only by an
            ' actual change.
            If m_otherBlendID = Value Then Return
            m_otherBlendID = Value
            m_modified = True
        End Set
    End Property

    Public Property NutrientID() As Int64
        Get
            Return m_nutrientID
        End Get
        Set(ByVal Value As Int64)
            If m_nutrientID = Value Then Return
            m_nutrientID = Value
            m_modified = True
        End Set
    End Property

    Public Property NutrientPercent() As Double
        Get
            Return m_nutrientPercent
        End Get
        Set(ByVal Value As Double)
            If m_nutrientPercent = Value Then Return
            m_nutrientPercent = Value
            m_modified = True
        End Set
    End Property
    Public Overrides Function formDetail(editMode As EditModes, nodeID As Long) As System.Windows.Forms.Form
        Return Nothing
    End Function
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        ' A nonzero nodeID replaces the stored ID; passing 0 keeps any ID already set, so callers
        ' can preset OtherBlendID and NutrientID and pass 0 to look up by that pair.
        If nodeID <> 0 Then m_otherBlendNutrientID = nodeID
        If m_otherBlendNutrientID = 0 Then

            ' Only when both parts of the pair are 0 is the record treated as new; one nonzero
            ' value is enough to try the pair lookup.
            If m_otherBlendID = 0 And m_nutrientID = 0 Then
                Return addDetail()
            Else
                Return getDetail_BySecondKey()
            End If
        Else
            Return getDetail()
        End If


    End Function

    Private Function addDetail() As Boolean

        Return True
    End Function

    Private Function getDetail() As Boolean
        ' When the data layer fails it yields Nothing, and its error text is copied into
        ' m_lastError for the caller.
        Dim dt As DataTable = m_dataUtil.getData("OtherBlendNutrient", "OtherBlendNutrientID", m_otherBlendNutrientID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        ' Any count other than one, including zero, fails the load instead of reading a row.
        If Not dt.Rows.Count = 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        End If
        Dim row As DataRow
        row = dt.Rows.Item(0)

        Try
            ' A missing column or a value that cannot convert to the field type throws, which the
            ' Catch turns into an "Invalid column" error.
            m_otherBlendID = row.Item("OtherBlendID")
            m_nutrientID = row.Item("NutrientID")
            m_nutrientPercent = row.Item("NutrientPercent")
            m_dateCreated = row.Item("DateCreated")
            m_dateModified = row.Item("dateModified")
            m_updateVer = row.Item("UpdateVer")
            m_uniqueRefLocal = row.Item("uniqueRefLocal")
            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try

    End Function

    Private Function getDetail_BySecondKey() As Boolean
        Dim filter As String = ""
        ' Both values are Int64, so the filter holds only digits, for example " OtherBlendID = 12
        ' AND NutrientID = 3".
        filter = " OtherBlendID = " & Me.m_otherBlendID & " AND NutrientID = " & NutrientID


        Dim dt As DataTable = m_dataUtil.getData("OtherBlendNutrient", filter)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        ' No match, or more than one, still returns True with nothing loaded; the ID stays 0, so a
        ' following updateDetail adds a new row.
        If Not dt.Rows.Count = 1 Then
            Return True
        End If
        Dim row As DataRow
        row = dt.Rows.Item(0)

        Try
            ' Unlike getDetail, this path also learns the row's own ID, so later saves update that
            ' row.
            m_otherBlendNutrientID = row.Item("OtherBlendNutrientID")

            m_otherBlendID = row.Item("OtherBlendID")
            m_nutrientID = row.Item("NutrientID")
            m_nutrientPercent = row.Item("NutrientPercent")
            m_dateCreated = row.Item("DateCreated")
            m_dateModified = row.Item("dateModified")
            m_uniqueRefLocal = row.Item("UniqueRefLocal")
            m_updateVer = row.Item("UpdateVer")
            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try

    End Function

    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

        Dim SPName As String
        Dim parameterCount As Integer
        If m_otherBlendNutrientID = 0 Then
            SPName = "sp_OtherBlendNutrient_Add"
            parameterCount = 4
        Else
            SPName = "sp_OtherBlendNutrient_Update"
            parameterCount = 2
        End If

        ' VB arrays are declared by upper bound, so parameterCount 4 gives five slots (0 to 4) for
        ' the add and 2 gives three slots (0 to 2) for the update.
        Dim parameters(parameterCount) As SqlParameter
        Dim parmOtherBlendNutrientID As SqlParameter
        If m_otherBlendNutrientID = 0 Then
            ' On add the procedure returns the new key through this output parameter, which is
            ' read back after a successful call.
            parmOtherBlendNutrientID = New SqlParameter("@OtherBlendNutrientID", Int)
            parmOtherBlendNutrientID.Direction = ParameterDirection.Output
        Else
            parmOtherBlendNutrientID = New SqlParameter("@OtherBlendNutrientID", m_otherBlendNutrientID)
        End If

        parameters(0) = parmOtherBlendNutrientID
        parameters(1) = New SqlParameter("@NutrientPercent", m_nutrientPercent)
        ' The pair and UniqueRefLocal go only to the add procedure; the update sends the ID, the
        ' percent and UpdateVer.
        If m_otherBlendNutrientID = 0 Then
            parameters(2) = New SqlParameter("@OtherBlendID", DataUtil.longToNull(m_otherBlendID))
            parameters(3) = New SqlParameter("@NutrientID", DataUtil.longToNull(m_nutrientID))
            parameters(4) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
        Else
            parameters(2) = New SqlParameter("@UpdateVer", m_updateVer)
        End If

        Try
            ' The optional transaction is passed through so the save can join a caller's larger
            ' unit of work.
            If m_dataUtil.executeSP(SPName, parameters, transaction) Then
                If m_otherBlendNutrientID = 0 Then
                    ' Stores the generated key so a second updateDetail on this object updates
                    ' rather than adds again.
                    m_otherBlendNutrientID = parmOtherBlendNutrientID.Value
                End If
                Return True
            End If
            m_lastError = m_dataUtil.lastError
            Return False
        Catch ex As Exception
            ' Exceptions from the call or from converting the output value become the error text,
            ' and the method returns False rather than throwing.
            m_lastError = ex.Message
            Return False
        End Try
    End Function

    Private Function validateDetail() As Boolean

        Return True
    End Function

    Public Overrides Function deleteDetail(IDCollection As System.Collections.Generic.List(Of Integer), Optional transaction As SqlTransaction = Nothing) As Boolean
        Return True
    End Function

    Private Function validateDeleteDetail() As Boolean

        m_lastError = ""
        Return True

    End Function

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "OtherBlendNutrient"
        End Get
    End Property
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "OtherBlendNutrientID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function

    Public Overrides Function getColumnID() As String
        ' Lists are keyed by the same column name that NodeKeyName reports.
        Return NodeKeyName
    End Function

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

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SoilMate.Data.SortSequences)
        Return
    End Sub

 
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, OtherBlendID As Long, ByVal OtherBlendNutrient As MergeDocumentOtherBlendOtherBlendNutrient) As Boolean
        m_editMode = editMode
        m_otherBlendNutrientID = nodeID
        ' In Edit mode the existing row is loaded first, so values the merge does not set, such as
        ' UpdateVer, come from the database; a failed load stops the merge.
        If m_editMode = EditModes.Edit Then
            If getDetail() = False Then
                Return False
            End If
        End If
        m_otherBlendID = OtherBlendID
        ' The ID from the merge document replaces nodeID, so whether updateDetail adds or updates
        ' depends on the document's value.
        m_otherBlendNutrientID = OtherBlendNutrient.OtherBlendNutrientID
        m_nutrientID = OtherBlendNutrient.NutrientID
        m_nutrientPercent = OtherBlendNutrient.NutrientPercent
        ' The document's UniqueRefLocal is turned into a Guid; a value the Guid constructor
        ' rejects throws out of this method.
        m_uniqueRefLocal = New System.Guid(OtherBlendNutrient.UniqueRefLocal)
        Return updateDetail()

    End Function
End Class
End Namespace
