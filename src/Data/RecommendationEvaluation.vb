' Holds one recommendation-evaluation record for the explorer framework, loading it from the
' RecommendationEvaluation table and saving it through an add or an update stored procedure. A
' caller picks the mode with loadDetail or mergeDetail, which fill the private fields.
' updateDetail then validates the optional IDs, builds the parameter array and runs the procedure,
' writing back the new key after an add. Property setters raise the modified flag only when a
' value changes. Failing steps return False and leave a message in m_lastError, while the list,
' child, form and delete members return Nothing, an empty string or False.
Imports SoilMate.Data
Imports SolreNia.Utils
Imports SoilMate.Linq.SoilMateDB
Imports System.Data.SqlClient
Imports System.Data
Namespace Data
Public Class RecommendationEvaluation
    Inherits Explorer

    Dim m_sortColumn As String = ""
    Dim m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' The default add, edit and delete popup items are removed in the constructor, so every
    ''' instance starts without them.
    ''' </summary>
    Public Sub New()

        InitialisePopupMenuItems()

    End Sub

    Private Sub InitialisePopupMenuItems()

        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Optional IDs are typed Object so they can hold DBNull.Value for "no value", while required
    ''' values use value types.
    ''' </summary>
    Private m_recommendationEvaluationID As Long
    Private m_recommendationID As Long ' Required
    Private m_labTestID As Object ' Optional
    Private m_evaluationID As Object ' Optional
    Private m_paddockSectionID As Object ' Optional
    Private m_targetYield As Double ' Required
    Private m_cropID As Long ' Required
    Private m_cropOther As String ' Optional
    Private m_cropVariety As String ' Optional
    Private m_sequence As Long ' Required

    ''' <summary>
    ''' The key comes from the same field that loadDetail, mergeDetail and a successful add write.
    ''' </summary>
    Public Overrides ReadOnly Property ID As Integer
        Get
            Return m_recommendationEvaluationID
        End Get
    End Property

    Public Property recommendationID As Long
        Get
            Return m_recommendationID
        End Get
        Set(value As Long)
            If m_recommendationID <> value Then
                m_recommendationID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property LabTestID As Object
        Get
            Return m_labTestID
        End Get
        Set(value As Object)
            ' The values are compared as strings, so Nothing and DBNull both become "" and
            ' switching between them does not mark the record modified. Setting 5 while the field
            ' holds 5L also counts as unchanged.
            If m_labTestID & "" <> value & "" Then
                m_labTestID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property EvaluationID As Object
        Get
            Return m_evaluationID
        End Get
        Set(value As Object)
            If m_evaluationID & "" <> value & "" Then
                m_evaluationID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PaddockSectionID As Object
        Get
            Return m_paddockSectionID
        End Get
        Set(value As Object)
            If m_paddockSectionID & "" <> value & "" Then
                m_paddockSectionID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property TargetYield As Double
        Get
            Return m_targetYield
        End Get
        Set(value As Double)
            If m_targetYield <> value Then
                m_targetYield = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property cropID As Long
        Get
            Return m_cropID
        End Get
        Set(value As Long)
            If m_cropID <> value Then
                m_cropID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property cropOther As String
        Get
            Return m_cropOther
        End Get
        Set(value As String)
            If m_cropOther <> value Then
                m_cropOther = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property cropVariety As String
        Get
            Return m_cropVariety
        End Get
        Set(value As String)
            If m_cropVariety <> value Then
                m_cropVariety = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property Sequence As Long
        Get
            Return m_sequence
        End Get
        Set(value As Long)
            If m_sequence <> value Then
                m_sequence = value
                m_modified = True
            End If
        End Set
    End Property

#End Region

    Public Overrides Function formDetail(editMode As EditModes, nodeID As Long) As Form

        Return Nothing

    End Function

    ''' <summary>
    ''' The mode and nodeID are stored before dispatch, so a later updateDetail chooses the matching
    ''' procedure. In Add mode the stored nodeID stays only until a successful save replaces it with
    ''' the returned key.
    ''' </summary>
    Public Overrides Function loadDetail(editMode As EditModes, nodeID As Long) As Boolean

        m_editMode = editMode
        m_recommendationEvaluationID = nodeID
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

        ' Assigning Nothing to the Long and Double fields yields 0, so required values start at
        ' zero, optional IDs start as DBNull and the text fields start empty.
        m_recommendationID = Nothing
        m_labTestID = DBNull.Value
        m_evaluationID = DBNull.Value
        m_targetYield = Nothing
        m_cropID = Nothing
        m_cropOther = ""
        m_cropVariety = ""
        m_paddockSectionID = DBNull.Value
        m_sequence = Nothing

        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing

        ' The flag is cleared so a freshly initialised record counts as unchanged until a setter
        ' alters something.
        m_modified = False

        Return True

    End Function

    Private Function getDetail() As Boolean

        Dim table As DataTable
        Dim row As DataRow

        ' A Nothing result means the data layer failed, and its message is copied as the error.
        table = m_dataUtil.getData("RecommendationEvaluation", "RecommendationEvaluationID", m_recommendationEvaluationID)
        If table Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        ' Zero rows and duplicate rows are both rejected. For example, a missing key gives
        ' "Unexpected number of records returned 0".
        If table.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & table.Rows.Count
            Return False
        Else
            row = table.Rows(0)
        End If

        ' A missing column, or a value that cannot convert to the field's type (such as DBNull in
        ' RecommendationID going into a Long), throws and is reported below as an invalid column.
        Try
            m_recommendationID = row("RecommendationID")
            m_labTestID = row("LabTestID")
            m_evaluationID = row("EvaluationID")
            m_targetYield = row("TargetYield")
            m_cropID = row("CropID")
            ' Appending "" turns DBNull in the optional text columns into an empty string.
            m_cropOther = row("CropOther") & ""
            m_cropVariety = row("CropVariety") & ""
            m_paddockSectionID = row("PaddockSectionID")
            m_sequence = row("Sequence")

            ' The dates are reset to DBNull rather than read from the row, while UpdateVer is kept
            ' for the update procedure.
            m_dateCreated = DBNull.Value
            m_dateModified = DBNull.Value
            m_updateVer = row("UpdateVer")

            m_modified = False
            Return True

        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The mode is checked before validation, so an unknown mode is reported even when the fields
    ''' are also invalid.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Dim spName As String
        Dim numParams As Integer
        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_RecommendationEvaluation_Add"
                numParams = 9 ' minus one for the Output parameter
            Case EditModes.Edit
                spName = "sp_RecommendationEvaluation_Update"
                numParams = 10
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If Not validateDetail() Then
            Return False
        End If

        ' A VB array declaration gives the upper bound, so params(9) has ten slots (0–9) for an
        ' add. For an edit, params(10) has eleven slots, and the last one takes @UpdateVer.
        Dim params(numParams) As SqlParameter
        Dim paramID As SqlParameter = Nothing

        ' Set up the parameters to pass to the stored procedures

        Select Case m_editMode
            Case EditModes.Add
                ' An add declares the key as an output so the procedure can return the new key,
                ' while an edit passes the current key to identify the row.
                paramID = New SqlParameter("@RecommendationEvaluationID", SqlDbType.Int) : paramID.Direction = ParameterDirection.Output
            Case EditModes.Edit
                paramID = New SqlParameter("@RecommendationEvaluationID", m_recommendationEvaluationID)
        End Select
        params(0) = paramID
        params(1) = New SqlParameter("@RecommendationID", m_recommendationID)
        ' The optional values and TargetYield pass through DataUtil's conversion helpers, while
        ' RecommendationID, CropID and Sequence are sent as they stand.
        params(2) = New SqlParameter("@LabTestID", DataUtil.longToNull(m_labTestID))
        params(3) = New SqlParameter("@EvaluationID", DataUtil.longToNull(m_evaluationID))
        params(4) = New SqlParameter("@TargetYield", DataUtil.doubleToNull(m_targetYield))
        params(5) = New SqlParameter("@CropID", m_cropID)
        params(6) = New SqlParameter("@CropOther", DataUtil.stringToNull(m_cropOther))
        params(7) = New SqlParameter("@CropVariety", DataUtil.stringToNull(m_cropVariety))
        params(8) = New SqlParameter("@PaddockSectionID", DataUtil.longToNull(m_paddockSectionID))
        params(9) = New SqlParameter("@Sequence", m_sequence)

        Select Case m_editMode
            Case EditModes.Add
            Case EditModes.Edit
                params(10) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            ' The optional transaction is handed straight to executeSP. A False result copies the
            ' data layer's message, and an exception copies its own message.
            If m_dataUtil.executeSP(spName, params, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' After a successful add, the output parameter carries the new key into
                        ' ID.
                        m_recommendationEvaluationID = paramID.Value
                End Select
                Return True
            End If

            m_lastError = m_dataUtil.lastError
            Return False
        Catch ex As Exception
            m_lastError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Every call reports failure without setting a message.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Only the three optional IDs are checked, in a fixed order, stopping at the first failure.
    ''' The error names the field ahead of DataUtil's own text. Required fields are not checked
    ''' here.
    ''' </summary>
    Private Function validateDetail() As Boolean

        If Not m_dataUtil.validateLong(m_labTestID, True, False) Then
            m_lastError = "Invalid LabTest ID - " & m_dataUtil.lastError
            Return False
        End If

        If Not m_dataUtil.validateLong(m_evaluationID, True, False) Then
            m_lastError = "Invalid Evaluation ID - " & m_dataUtil.lastError
            Return False
        End If

        If Not m_dataUtil.validateLong(m_paddockSectionID, True, False) Then
            m_lastError = "Invalid PaddockSection ID - " & m_dataUtil.lastError
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' These names match the table and key column that getDetail reads.
    ''' </summary>
    Public Overrides ReadOnly Property NodeName As String
        Get
            Return "RecommendationEvaluation"
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName As String
        Get
            Return "RecommendationEvaluationID"
        End Get
    End Property

    Public Overrides Function getChildNode(nodeID As Long) As Explorer
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the key column name through NodeKeyName.
    ''' </summary>
    Public Overrides Function getColumnID() As String
        Return NodeKeyName()
    End Function

    Public Overrides Function getColumnName() As String
        Return ""
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Return Nothing
    End Function

    ''' <summary>
    ''' Delegates to defaultListColumns, so this also returns Nothing.
    ''' </summary>
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(columns As ExplorerListColumnCollection)

    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable

        Return Nothing

    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, sortSequence As SortSequences)

    End Sub

    ''' <summary>
    ''' Fills the fields from a merge-document element plus separately passed IDs, then saves at
    ''' once through updateDetail without a transaction. Sequence and the update version are not
    ''' assigned here, so the saved values are whatever the fields already hold, for example a
    ''' sequence of 0 on a new instance.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, _
                         ByVal RecommendationID As Long,
                         ByVal RecommendationEvaluation As MergeDocumentRecommendationRecommendationEvaluation,
                        ByVal LabTestID As Long,
                        ByVal PaddockSectionID As Long) As Boolean
        m_editMode = editMode
        m_recommendationEvaluationID = nodeID
        m_recommendationID = RecommendationID

        ' Each value goes to MergeValue together with its Specified flag. LabTestID and
        ' PaddockSectionID come from the arguments, while their flags come from the element.
        m_labTestID = MergeValue(LabTestID, RecommendationEvaluation.LabTestIDSpecified)
        m_paddockSectionID = MergeValue(PaddockSectionID, RecommendationEvaluation.PaddockSectionIDSpecified)

        m_evaluationID = MergeValue(RecommendationEvaluation.EvaluationID, RecommendationEvaluation.EvaluationIDSpecified)
        m_targetYield = RecommendationEvaluation.TargetYield
        m_cropID = RecommendationEvaluation.CropID
        m_cropOther = RecommendationEvaluation.CropOther
        m_cropVariety = RecommendationEvaluation.CropVariety

        Return updateDetail()
    End Function


End Class
End Namespace
