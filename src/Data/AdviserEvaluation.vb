' Manages an adviser's favourite evaluations: rows linking an adviser (the key ID) to an
' evaluation, shown in the explorer as a list or a tree. The constructor fixes the key and then
' builds the popup menu, replacing the default add, edit and delete items with a Favourites entry
' when the key adviser is the current user. Single records go through loadDetail, which records
' the edit mode that updateDetail later reads to choose between the add and update stored
' procedures. Listing queries join through Evaluation and EvaluationEnterprise, filtered by the
' current user's licensed enterprises, while column layout and sorting are shared with an embedded
' Evaluation object. UpdateFavourite first purges favourites that those same filters would hide,
' then sets one favourite through a stored procedure.
Imports System.Data.SqlClient

Namespace Data
    Public Class AdviserEvaluation
        Inherits Explorer
        Implements IFavourite
        ''' <summary>
        ''' Set only by KeyColumn, which also puts the string form into m_keyColumn and the ID into
        ''' m_keyID; every query here uses m_keyID as the adviser ID.
        ''' </summary>
        Private m_keyCol As KeyCols
        ''' <summary>
        ''' Default sort column; updateSortColumn replaces it, and getData appends it as it stands
        ''' to the ORDER BY clause.
        ''' </summary>
        Dim m_sortColumn As String = "EvaluationName"
        Dim m_sortSequence As SortSequences = SortSequences.Ascending
        ''' <summary>
        ''' Chooses the columns getData returns: Tree gives only ID and Name, List gives the full
        ''' set of descriptive columns.
        ''' </summary>
        Private Enum DataModes
            List = 0
            Tree = 1
        End Enum

        ''' <summary>
        ''' Only AdviserID is defined, so KeyColumn rejects any other value.
        ''' </summary>
        Public Enum KeyCols
            AdviserID = 1
        End Enum
        Dim m_adviserEvaluationID As Long
        Dim m_adviserID As Long
        Dim m_evaluationID As Long
        ''' <summary>
        ''' Never loaded here; it supplies the list column definitions and receives sort and column
        ''' updates, so this list follows the same layout as the evaluation list.
        ''' </summary>
        Dim m_evaluation As New Evaluation
        Protected m_favouritesMenu As PopupMenuItem
        ''' <summary>
        ''' The key must be set before the menu is built, because InitialisePopupMenuItems reads
        ''' Privilged, which compares m_keyID.
        ''' </summary>
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            KeyColumn(KeyCol, KeyID)
            InitialisePopupMenuItems()
        End Sub

        Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            ' Enum.IsDefined catches cast values outside the enum; for example CType(0, KeyCols)
            ' throws because only 1 is defined.
            If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
                Throw New InvalidKeyColumnException(KeyCol)
            End If
            m_keyCol = KeyCol
            m_keyColumn = KeyCol.ToString
            m_keyID = KeyID
        End Sub

        ''' <summary>
        ''' The default add, edit and delete items are always removed, so favourites change only
        ''' through the dialog, and only a user viewing their own adviser record gets that entry.
        ''' </summary>
        Private Sub InitialisePopupMenuItems()
            RemoveDefaultAddMenuItem()
            RemoveDefaultEditMenuItem()
            RemoveDefaultDeleteMenuItem()
            If Privilged Then
                m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click, False, False, False, True, g_iconFavourite, True, False, False, True)
                m_popupMenuItemCollection.Add(m_favouritesMenu)
            End If
        End Sub

        Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            ' The dialog is handed this object, which implements IFavourite; disposal follows once
            ' the modal dialog closes.
            Dim Form As Form = New frmAdviserFavourites(New Evaluation, Me)
            Form.ShowDialog()
            Form.Dispose()
            Form = Nothing
        End Sub

#Region "Properties"
        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return m_adviserEvaluationID
            End Get
        End Property
        Public ReadOnly Property AdviserID() As Long
            Get
                Return m_adviserID
            End Get
        End Property

        Public Property EvaluationID() As Long
            Get
                Return m_evaluationID
            End Get
            Set(ByVal Value As Long)
                ' Assigning the value it already holds leaves m_modified untouched, so a no-op set
                ' does not mark the record as changed.
                If m_evaluationID <> Value Then
                    m_evaluationID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Overrides ReadOnly Property Privilged() As Boolean
            Get
                ' True only when the explorer is keyed to the logged-in user's own adviser ID;
                ' this decides whether the Favourites menu is added.
                Return m_keyID = g_currentUserAdviserID
            End Get
        End Property
#End Region

#Region "Overidden Methods - load/update/delete Detail"
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
            Return New frmAdviserFavourites(New Evaluation, Me)
        End Function
        ''' <summary>
        ''' Stores the mode and node ID first, because updateDetail later reads m_editMode set here;
        ''' any mode other than Add or Edit fails with m_lastError set.
        ''' </summary>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
            m_editMode = editMode
            m_adviserEvaluationID = nodeID
            Select Case m_editMode
                Case EditModes.Add : Return addDetail()
                Case EditModes.Edit : Return getDetail()
                Case Else : m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return False
            End Select
        End Function

        Private Function addDetail() As Boolean
            ' Refuses to build a new record without a key, since the new record's adviser ID is
            ' taken from m_keyID.
            If m_keyColumn = "" Then
                Throw New InvalidKeyColumnException(0)
            End If
            m_adviserEvaluationID = 0
            m_adviserID = m_keyID
            m_evaluationID = 0
            ' A new record has null audit dates and no UpdateVer until it has been saved.
            m_dateCreated = DBNull.Value
            m_dateModified = DBNull.Value
            m_updateVer = Nothing
            m_modified = False
            Return True
        End Function

        Private Function getDetail() As Boolean

            Dim iData As DataTable = m_dataUtil.getData("AdviserEvaluation", "AdviserEvaluationID", m_adviserEvaluationID)
            If iData Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
            ' Zero rows (the record is gone) and duplicate rows both fail rather than loading one
            ' of them.
            If iData.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & iData.Rows.Count
                Return False
            End If
            Dim iRow As DataRow = iData.Rows(0)
            ' A missing column, or a null in adviserID or evaluationID, makes the indexer or CLng
            ' throw; that is reported as an invalid column and a False return instead of
            ' propagating.
            Try
                m_adviserID = CLng(iRow("adviserID"))
                m_evaluationID = CLng(iRow("evaluationID"))
                m_dateCreated = iRow("DateCreated")
                m_dateModified = iRow("DateModified")
                ' Kept for the Edit stored procedure, which receives it as @UpdateVer.
                m_updateVer = iRow("UpdateVer")
                m_modified = False
                Return True
            Catch ex As Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try
        End Function

        Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            Dim iSpName As String
            Dim iNumParams As Integer
            Select Case m_editMode
                Case EditModes.Add
                    iSpName = "sp_AdviserEvaluation_Add"
                    iNumParams = 2
                Case EditModes.Edit
                    iSpName = "sp_AdviserEvaluation_Update"
                    iNumParams = 3
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False
            End Select
            If Not validateDetail() Then Return False
            ' VB array bounds are upper indexes, so Add (2) gets three slots 0 to 2 and Edit (3)
            ' gets four slots 0 to 3, the extra one holding @UpdateVer.
            Dim params(iNumParams) As SqlParameter
            Dim prmID As SqlParameter = Nothing
            Select Case m_editMode
                Case EditModes.Add
                    ' In Add mode the ID is an output parameter filled by the procedure; in Edit
                    ' mode it carries the existing ID.
                    prmID = New SqlParameter("@AdviserEvaluationID", SqlDbType.Int)
                    prmID.Direction = ParameterDirection.Output
                Case EditModes.Edit
                    prmID = New SqlParameter("@AdviserEvaluationID", m_adviserEvaluationID)
            End Select
            params(0) = prmID
            params(1) = New SqlParameter("@AdviserID", m_adviserID)
            params(2) = New SqlParameter("@EvaluationID", m_evaluationID)
            Select Case m_editMode
                Case EditModes.Edit
                    params(3) = New SqlParameter("@UpdateVer", m_updateVer)
            End Select
            Try
                If m_dataUtil.executeSP(iSpName, params, transaction) Then
                    Select Case m_editMode
                        Case EditModes.Add
                            ' Read only after the procedure succeeds, so the new ID becomes this
                            ' object's ID for any later save.
                            m_adviserEvaluationID = CLng(prmID.Value)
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
        Private Function validateDetail() As Boolean
            Return True
        End Function

        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), _
                Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            ' Every ID is validated before any is deleted, so a validation failure deletes
            ' nothing.
            For Each ID As Integer In IDCollection
                If Not validateDeleteDetail(ID) Then
                    Return False
                End If
            Next
            ' Deletes one row at a time; if one fails, rows already deleted in this loop are not
            ' restored here, only by the caller's transaction if one was passed.
            For Each ID As Integer In IDCollection
                If Not m_dataUtil.deleteData("AdviserEvaluation", "AdviserEvaluationID", CLng(ID), transaction) Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Next
            ' Reached only when every delete succeeded, and it is given the whole ID list.
            DataUtil.sendDeletionToCornerPost("AdviserEvaluation", IDCollection)
            Return True
        End Function

        Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
            m_lastError = ""
            Return True
        End Function

#End Region

#Region "Implemented Interface - Basic Tree View and List View Methods"

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return "Evaluation Favourite"
            End Get
        End Property
        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                Return "AdviserEvaluationID"
            End Get
        End Property
        ''' <summary>
        ''' Favourites are leaf nodes with no children.
        ''' </summary>
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Return Nothing
        End Function

        Public Overrides Function getColumnID() As String
            Return NodeKeyName
        End Function
        Public Overrides Function getColumnName() As String
            Return m_evaluation.getColumnName
        End Function

        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            Return m_evaluation.getListRowsColumns
        End Function
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            Return Me.defaultListColumns
        End Function
        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
            m_evaluation.updateListColumns(columns)
        End Sub

        ''' <summary>
        ''' On failure the Nothing result is still returned to the caller, with the data utility's
        ''' error copied into m_lastError.
        ''' </summary>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
            Dim iDT As DataTable = getData(DataModes.List)
            If iDT Is Nothing Then
                m_lastError = m_dataUtil.lastError
            End If
            Return iDT
        End Function
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
            m_sortColumn = sortColumn
            m_sortSequence = sortSequence
            ' Forwarded so the embedded Evaluation holds the same sort state as this list.
            m_evaluation.updateSortColumn(sortColumn, sortSequence)
        End Sub

#End Region

        Private Function getData(ByVal DataMode As DataModes) As DataTable
            ' DISTINCT collapses the duplicates from the EvaluationEnterprise join; an evaluation
            ' under two licensed enterprises would otherwise appear twice.
            Dim sql As String = "SELECT DISTINCT "
            If DataMode = DataModes.Tree Then
                sql &= " AdviserEvaluation.AdviserEvaluationID AS ID, Evaluation.EvaluationName AS Name"
            Else
                sql &= " AdviserEvaluation.AdviserEvaluationID, Evaluation.EvaluationID, Evaluation.EvaluationRef, Evaluation.EvaluationName,"
                sql &= " Ref_Crop.Description AS Crop, Ref_CropType.Description AS CropType, Ref_SampleType.Description AS SampleType"
            End If
            sql &= " FROM AdviserEvaluation"
            sql &= " INNER JOIN Evaluation ON AdviserEvaluation.EvaluationID = Evaluation.EvaluationID"
            sql &= " INNER JOIN EvaluationEnterprise ON Evaluation.EvaluationID = EvaluationEnterprise.EvaluationID"
            ' These joins are inner, so in list mode an evaluation without a matching crop, crop
            ' type or sample type row is left out, while tree mode does not apply that condition.
            If DataMode <> DataModes.Tree Then
                sql &= " INNER JOIN Ref_Crop ON Evaluation.CropID = Ref_Crop.CropID"
                sql &= " INNER JOIN Ref_SampleType ON Evaluation.SampleTypeID = Ref_SampleType.SampleTypeID"
                sql &= " INNER JOIN Ref_CropType ON Ref_Crop.CropTypeID = Ref_CropType.CropTypeID"
            End If
            sql &= " WHERE Evaluation.Active = 1"
            sql &= " AND AdviserEvaluation.AdviserID = " & m_keyID
            sql &= " AND EvaluationEnterprise.EnterpriseID IN (" & g_currentUserLicenceDetail.LicencedEnterprises & ")"
            ' For users not allowed to see developer evaluations, development and template
            ' evaluations are hidden.
            If Not g_currentUserLicenceDetail.ShowEvaluationDeveloper() Then
                sql &= " AND Evaluation.IsDevelopment = 0 AND Evaluation.IsTemplate = 0"
            End If
            ' Column and direction come from updateSortColumn, or from the defaults of
            ' EvaluationName ascending.
            sql &= " ORDER BY " & m_sortColumn & " " & m_dataUtil.getSortSequenceText(m_sortSequence)
            Return m_dataUtil.getData(sql)
        End Function

#Region "IFavourite Implementation"
        Public Function UpdateFavourite(ByVal ID As Long, ByVal flag As Boolean) As Boolean Implements IFavourite.UpdateFavourite
            ' Purges this adviser's favourites whose evaluation is inactive, outside the licensed
            ' enterprises or, for non-developers, a development or template evaluation, matching
            ' the filters in getData so favourites hidden from the list do not linger.
            Dim sqlDel As String = "DELETE FROM AdviserEvaluation"
            sqlDel &= " WHERE AdviserEvaluation.AdviserID = " & m_keyID & " AND NOT EXISTS "
            sqlDel &= "  (SELECT AdviserEvaluation.EvaluationID"
            sqlDel &= "  FROM Evaluation "
            sqlDel &= "  INNER JOIN EvaluationEnterprise ON Evaluation.EvaluationID = EvaluationEnterprise.EvaluationID"
            sqlDel &= "  WHERE Evaluation.EvaluationID = AdviserEvaluation.EvaluationID "
            sqlDel &= "  AND EvaluationEnterprise.EnterpriseID IN (" & g_currentUserLicenceDetail.LicencedEnterprises & ")"
            If Not g_currentUserLicenceDetail.ShowEvaluationDeveloper() Then
                sqlDel &= " AND dbo.Evaluation.IsDevelopment = 0 AND dbo.Evaluation.IsTemplate = 0"
            End If
            sqlDel &= "  AND Evaluation.Active = 1)"
            ' A failed purge only shows a message box; the favourite update below still runs.
            If Not m_dataUtil.ExecuteNonQuery(sqlDel, Nothing) Then
                MsgBox("Error deleteing unused favourites - " & m_dataUtil.lastError)
            End If

            ' The evaluation ID and flag go to the stored procedure together with the key adviser
            ' ID; failures here are reported through m_lastError and a False return, not a message
            ' box.
            Dim SpName As String = "sp_AdviserEvaluation_UpdateFavourite"
            Dim params(2) As SqlParameter
            params(0) = New SqlParameter("@AdviserID", m_keyID)
            params(1) = New SqlParameter("@EvaluationID", ID)
            params(2) = New SqlParameter("@Flag", flag)
            Try
                If m_dataUtil.executeSP(SpName, params, Nothing) Then
                    Return True
                End If
                m_lastError = m_dataUtil.lastError
                Return False
            Catch ex As Exception
                m_lastError = ex.Message
                Return False
            End Try
        End Function
#End Region

    End Class
End Namespace
