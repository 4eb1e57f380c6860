' Loads, edits, validates, saves and deletes one evaluation model parameter record for the
' explorer, and builds an XML-serialisable document from the list rows. loadDetail (or
' mergeDetail) must run before updateDetail, because the edit mode it stores picks the stored
' procedure, the direction of the ID parameter and the last parameter sent. Property setters raise
' m_modified only on real changes, while loading and resetting clear it. The popup edit handler,
' the detail forms and merge imports all go through these same load and save methods.
' EvaluationModelParameterDoc and EvaluationModelParameterLine carry exported rows, with
' GrainGradeIDSpecified marking whether the optional grain grade is present.
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace Data
Public Class EvaluationModelParameter
    Inherits Explorer
    ''' <summary>
    ''' Sort column and direction that getListRows passes to getData, starting as ascending by
    ''' parameter name.
    ''' </summary>
    Protected m_sortColumn As String = "EvaluationModelParameterName"
    Protected m_sortSequence As SortSequences = SortSequences.Ascending
    ''' <summary>
    ''' Key of the loaded record; 0 after addDetail until a successful Add save reads the new key
    ''' from the output parameter.
    ''' </summary>
    Protected m_evaluationModelParameterID As Integer
    Protected m_evaluationModelParameterName As String
    Protected m_nkgCost As Double
    Protected m_pkgCost As Double
    Protected m_kkgCost As Double
    Protected m_price As Double
    Protected m_interestRate As Double
    Protected m_loanMonths As Double
    Protected m_overheadCosts As Double
    Protected m_summerRain As Boolean
    ''' <summary>
    ''' Filled from the database row or a merge document; it is sent to the database only when
    ''' adding, after guidToNull converts it.
    ''' </summary>
    Protected m_uniqueRefLocal As System.Guid
    ''' <summary>
    ''' Declared without a type, so it holds an Object: DBNull.Value when no grain grade is set (as
    ''' addDetail leaves it), or the column value read by getDetail. intToNull converts it before
    ''' saving.
    ''' </summary>
    Protected m_grainGradeID
    ''' <summary>
    ''' Extra popup item, created in InitialisePopupMenuItems, that opens the adviser favourites
    ''' form.
    ''' </summary>
    Protected m_favouritesMenu As PopupMenuItem
    Sub New()

        InitialisePopupMenuItems()

    End Sub
    Private Sub InitialisePopupMenuItems()

        'modify "Edit" menu item to support favourites
        m_editItem.SetItemClick(AddressOf edit_Click)
        m_favouritesMenu = New PopupMenuItem("Favourites",
                                              AddressOf Favourites_Click,
                                              False, False, False, False,
                                              modMain.g_iconFavourite, True, False, False, True)
        m_popupMenuItemCollection.Add(m_favouritesMenu)
    End Sub
    ''' <summary>
    ''' Builds the form through formDetailMulti. If loading fails, the form is Nothing and the
    ''' message shows the m_lastError that loadDetail set.
    ''' </summary>
    Private Sub edit_Click(ByVal ExplorerNode As Explorer, ByVal IDCollection As List(Of Integer))

        Dim frm As Form = formDetailMulti(EditModes.Edit, IDCollection)
        If frm Is Nothing Then
            MsgBox("Unable to load form for object '" & NodeName & _
                   "'" & ControlChars.NewLine & _
                   "Error: " & m_lastError)
        Else
            Try
                ' Modal forms are disposed here once closed; non-modal forms go to ShowForm and
                ' are not disposed in this method.
                If m_editItem.ShowModalForm Then
                    frm.ShowDialog()
                    frm.Dispose()
                Else
                    ShowForm(frm)
                End If

            Catch ex As Exception
                MsgBox("Error in launch form for object '" & NodeName & _
                       "'" & " " & ControlChars.NewLine & _
                       "Error: " & ControlChars.NewLine & ex.Message & ControlChars.NewLine & _
                       "Stack:" & ControlChars.NewLine & ex.StackTrace & ControlChars.NewLine & _
                       "Source:" & ControlChars.NewLine & ex.Source)
                ' After a launch failure the form is closed and disposed, so a half-opened window
                ' does not remain.
                frm.Close()
                frm.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens the favourites form modally for the current user's adviser ID, through an
    ''' AdviserEvaluationModelParameter keyed by AdviserID, then disposes it.
    ''' </summary>
    Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, _
                             ByVal NodeID As Integer)

        Dim frm As Form = New frmAdviserFavourites(Me, New AdviserEvaluationModelParameter(AdviserEvaluationModelParameter.KeyCols.AdviserID,
                                                                               g_currentUserAdviserID))
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub
    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' Stays 0 for a new record until updateDetail succeeds in Add mode.
            ID = m_evaluationModelParameterID
        End Get
    End Property
    Public Property EvaluationModelParameterName() As String
        Get
            EvaluationModelParameterName = m_evaluationModelParameterName
        End Get
        Set(ByVal Value As String)
            ' Each setter flags m_modified only when the value actually changes, so assigning the
            ' same value leaves a freshly loaded record unmodified.
            If m_evaluationModelParameterName <> Value Then
                m_evaluationModelParameterName = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property NkgCost() As Double
        Get
            NkgCost = m_nkgCost
        End Get
        Set(ByVal Value As Double)
            If m_nkgCost <> Value Then
                m_nkgCost = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property PkgCost() As Double
        Get
            PkgCost = m_pkgCost
        End Get
        Set(ByVal Value As Double)
            If m_pkgCost <> Value Then
                m_pkgCost = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property KkgCost() As Double
        Get
            KkgCost = m_kkgCost
        End Get
        Set(ByVal Value As Double)
            If m_kkgCost <> Value Then
                m_kkgCost = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Price() As Double
        Get
            Price = m_price
        End Get
        Set(ByVal Value As Double)
            If m_price <> Value Then
                m_price = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property InterestRate() As Double
        Get
            InterestRate = m_interestRate
        End Get
        Set(ByVal Value As Double)
            If m_interestRate <> Value Then
                m_interestRate = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property LoanMonths() As Double
        Get
            LoanMonths = m_loanMonths
        End Get
        Set(ByVal Value As Double)
            If m_loanMonths <> Value Then
                m_loanMonths = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property OverheadCosts() As Double
        Get
            OverheadCosts = m_overheadCosts
        End Get
        Set(ByVal Value As Double)
            If m_overheadCosts <> Value Then
                m_overheadCosts = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property SummerRain() As Boolean
        Get
            SummerRain = m_summerRain
        End Get
        Set(ByVal Value As Boolean)
            If m_summerRain <> Value Then
                m_summerRain = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property UniqueRefLocal() As System.Guid
        Get
            UniqueRefLocal = m_uniqueRefLocal
        End Get
        Set(ByVal Value As System.Guid)
            ' The Guid is compared through DataUtil.compareObject rather than with <>.
            If Not DataUtil.compareObject(m_uniqueRefLocal, Value) Then
                m_uniqueRefLocal = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Untyped, so it returns and accepts Object: an integer or DBNull.Value.
    ''' </summary>
    Public Property GrainGradeID()
        Get
            GrainGradeID = m_grainGradeID
        End Get
        Set(ByVal Value)
            If Not DataUtil.compareObject(m_grainGradeID, Value) Then
                m_grainGradeID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Loads the record for the given mode and returns a detail form bound to this object, or
    ''' Nothing with m_lastError set when loading fails.
    ''' </summary>
    Public Overrides Function formDetail( _
        ByVal editMode As EditModes, _
        ByVal nodeID As Long) _
        As Form
        If loadDetail(editMode, nodeID) Then
            formDetail = New SoilMate.frmDetailEvaluationModelParameter(Me)
        Else
            formDetail = Nothing
        End If
    End Function
    Private Function formDetailMulti( _
       ByVal editMode As EditModes, _
       ByVal IDCollection As List(Of Integer)) _
       As Form
        ' Only IDCollection(0) is loaded into this object, while the whole collection goes to the
        ' form. An empty collection makes IDCollection(0) throw ArgumentOutOfRangeException.
        If loadDetail(editMode, IDCollection(0)) Then
            ' needs to be first item, otherwise can cause duplicate records
            formDetailMulti = New SoilMate.frmDetailEvaluationModelParameter(Me, IDCollection)
        Else
            formDetailMulti = Nothing
        End If
    End Function
    Public Overrides Function loadDetail( _
        ByVal editMode As EditModes, _
        ByVal nodeID As Long) As Boolean

        m_editMode = editMode
        ' The ID is stored before the mode is dispatched: getDetail uses it as the key, while
        ' addDetail overwrites it with 0.
        m_evaluationModelParameterID = nodeID
        Select Case m_editMode
            Case EditModes.Add
                Return addDetail()
            Case EditModes.Edit
                Return getDetail()
            ' Any mode other than Add or Edit fails here, and updateDetail would refuse it as
            ' well.
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select

    End Function
    Private Function addDetail() As Boolean

        ' Resets every field to a blank record, with the grain grade set to DBNull.Value for none.
        ' m_modified is cleared below, so a new record starts unmodified.
        m_evaluationModelParameterID = 0
        m_evaluationModelParameterName = ""
        m_nkgCost = 0
        m_pkgCost = 0
        m_kkgCost = 0
        m_price = 0
        m_interestRate = 0
        m_loanMonths = 0
        m_overheadCosts = 0
        m_summerRain = False
        m_uniqueRefLocal = Nothing
        m_dateCreated = Nothing
        m_dateModified = Nothing
        m_updateVer = Nothing
        m_grainGradeID = DBNull.Value


        m_modified = False
        Return True

    End Function
    Private Function getDetail() As Boolean
        Dim dt As DataTable

        ' retrieve the record from the database
        dt = m_dataUtil.getData( _
            "EvaluationModelParameter", _
            "EvaluationModelParameterID", _
            m_evaluationModelParameterID)
        ' Nothing means the query itself failed, so the data utility's message is copied. Zero or
        ' several rows also fail; for example, an ID with no row gives "Unexpected number of
        ' records returned 0".
        If dt Is Nothing Then

            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & CStr(dt.Rows.Count)
            Return False
        End If

        ' process the returned record
        Dim dr As DataRow

        dr = dt.Rows(0)
        ' Each assignment converts a column value to the field's type. A missing column, or an
        ' incompatible value such as DBNull in a Double column, throws and is reported as an
        ' invalid column; fields assigned before the failure keep their new values.
        Try
            m_evaluationModelParameterName = dr.Item("EvaluationModelParameterName")
            m_nkgCost = dr.Item("NkgCost")
            m_pkgCost = dr.Item("PkgCost")
            m_kkgCost = dr.Item("KkgCost")
            m_price = dr.Item("Price")
            m_interestRate = dr.Item("InterestRate")
            m_loanMonths = dr.Item("LoanMonths")
            m_overheadCosts = dr.Item("OverheadCosts")
            m_summerRain = dr.Item("SummerRain")
            m_uniqueRefLocal = dr.Item("UniqueRefLocal")
            m_dateCreated = dr.Item("DateCreated")
            m_dateModified = dr.Item("DateModified")
            m_updateVer = dr.Item("UpdateVer")
            m_grainGradeID = dr.Item("GrainGradeID")
            ' Cleared last, so loading a record never counts as an edit.
            m_modified = False
            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try

    End Function
    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        Dim storedProcedure As String

        ' The mode stored by loadDetail or mergeDetail picks the procedure. It is checked before
        ' validation, so an unknown mode is reported instead of a field error.
        Select Case m_editMode
            Case EditModes.Add
                storedProcedure = "sp_EvaluationModelParameter_Add"
            Case EditModes.Edit
                storedProcedure = "sp_EvaluationModelParameter_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString() & ")"
                Return False
        End Select
        ' Validation stops at the first bad field and leaves its message in m_lastError, and
        ' nothing reaches the database.
        If Not validateDetail() Then Return False

        ' update the database

        Dim params(11) As SqlParameter
        ' params holds 12 entries, indexes 0 to 11: the ID, ten field values and one
        ' mode-dependent last parameter. In Add the ID is an output parameter filled by the
        ' procedure; in Edit it carries the existing key.
        Dim paramEvaluationModelParameterID As SqlParameter = Nothing

        Select Case m_editMode
            Case EditModes.Add
                paramEvaluationModelParameterID = DataUtil.AddNewSQLParameter("@EvaluationModelParameterID", SqlDbType.Int, ParameterDirection.Output)
            Case EditModes.Edit
                paramEvaluationModelParameterID = DataUtil.AddNewSQLParameter("@EvaluationModelParameterID", m_evaluationModelParameterID, SqlDbType.Int)
        End Select
        params(0) = paramEvaluationModelParameterID
        params(1) = DataUtil.AddNewSQLParameter("@EvaluationModelParameterName", m_evaluationModelParameterName, SqlDbType.VarChar, 50)
        params(2) = DataUtil.AddNewSQLParameter("@NkgCost", m_nkgCost, SqlDbType.Float)
        params(3) = DataUtil.AddNewSQLParameter("@PkgCost", m_pkgCost, SqlDbType.Float)
        params(4) = DataUtil.AddNewSQLParameter("@KkgCost", m_kkgCost, SqlDbType.Float)
        params(5) = DataUtil.AddNewSQLParameter("@Price", m_price, SqlDbType.Float)
        params(6) = DataUtil.AddNewSQLParameter("@InterestRate", m_interestRate, SqlDbType.Float)
        params(7) = DataUtil.AddNewSQLParameter("@LoanMonths", m_loanMonths, SqlDbType.Float)
        params(8) = DataUtil.AddNewSQLParameter("@OverheadCosts", m_overheadCosts, SqlDbType.Float)
        params(9) = DataUtil.AddNewSQLParameter("@SummerRain", m_summerRain, SqlDbType.Bit)
        ' intToNull converts the Object grain grade before it is sent as an Int.
        params(10) = DataUtil.AddNewSQLParameter("@GrainGradeID", DataUtil.intToNull(m_grainGradeID), SqlDbType.Int)
        ' Add sends UniqueRefLocal, while Edit sends the UpdateVer timestamp that getDetail read,
        ' so an Edit save relies on the record having been loaded first.
        Select Case m_editMode
            Case EditModes.Add
                params(11) = DataUtil.AddNewSQLParameter("@UniqueRefLocal", DataUtil.guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
            Case Else
                params(11) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
        End Select

        ' Exceptions from the call, or from reading the output value, become a False result with
        ' the message in m_lastError.
        Try
            ' The optional transaction is passed through, so a caller can group this save with
            ' other work.
            If Not m_dataUtil.executeSP( _
            storedProcedure, _
            params, _
            transaction) _
            Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If

            ' if adding, set the auto-generated field
            Select Case m_editMode
                ' After a successful add, the key comes from the output parameter so ID reflects
                ' the new row; m_editMode is not changed here.
                Case EditModes.Add
                    ' set the new detail id with returned stored procedure parameter
                    m_evaluationModelParameterID = paramEvaluationModelParameterID.Value
            End Select

            Return True
        Catch Exp As Exception
            m_lastError = Exp.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Checks the name first, then each numeric field in a fixed order; the first failure sets
    ''' m_lastError and returns False. Every numeric field passes the same two True flags to
    ''' validateDouble.
    ''' </summary>
    Private Function validateDetail() As Boolean

        ' check name not blank
        If Not DataUtil.validateString(m_evaluationModelParameterName, False) Then
            m_lastError = "Evaluation Model Parameter name must not be blank"
            Return False
        End If
        If Not m_dataUtil.validateDouble(m_nkgCost, True, True) Then
            m_lastError = "N kg Cost is invalid"
            Return False
        End If
        If Not m_dataUtil.validateDouble(m_pkgCost, True, True) Then
            m_lastError = "P kg Cost is invalid"
            Return False
        End If
        If Not m_dataUtil.validateDouble(m_kkgCost, True, True) Then
            m_lastError = "K kg Cost is invalid"
            Return False
        End If
        If Not m_dataUtil.validateDouble(m_price, True, True) Then
            m_lastError = "Price is invalid"
            Return False
        End If
        If Not m_dataUtil.validateDouble(m_interestRate, True, True) Then
            m_lastError = "Interest Rate is invalid"
            Return False
        End If
        If Not m_dataUtil.validateDouble(m_loanMonths, True, True) Then
            m_lastError = "Loan Months is invalid"
            Return False
        End If
        If Not m_dataUtil.validateDouble(m_overheadCosts, True, True) Then
            m_lastError = "Overhead Costs is invalid"
            Return False
        End If
        Return True

    End Function
    ''' <summary>
    ''' Every ID is checked for dependencies before any delete runs, so one blocked ID stops the
    ''' whole batch with nothing deleted.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        ' check any dependencies that should prevent a delete
        For Each ID As Integer In IDCollection
            If Not validateDeleteDetail(ID) Then Return False
        Next

        ' Deletes one ID at a time and stops at the first failure. Rows deleted earlier in the
        ' loop stay deleted unless the caller's transaction is rolled back.
        For Each detailID As Integer In IDCollection
            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@EvaluationModelParameterID", detailID)
            params(1) = New SqlParameter("@ForceDelete", False)

            Dim success As Boolean
            success = m_dataUtil.executeSP("sp_EvaluationModelParameter_Delete", params, transaction)

            If Not success Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next
        Return True

    End Function
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        Dim dt As DataTable

        ' Cleared so that a passing check does not leave an earlier message behind.
        m_lastError = ""
        dt = m_dataUtil.getData("RecommendationEvaluationCSBPBNSSoil", "EvaluationModelParameterID", ID)
        ' A failed lookup blocks the delete, just as any RecommendationEvaluationCSBPBNSSoil row
        ' that references this ID does.
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dt.Rows.Count > 0 Then
            m_lastError = "Unable to delete evaluation model parameter " & _
                        "because one or more recommendation-evaluation-RALTEVIA-BNS-soil " & _
                        "records exist for this evaluation model parameter."
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Used as the object name in the error messages shown by edit_Click.
    ''' </summary>
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "EvaluationModelParameter"
        End Get
    End Property
    ''' <summary>
    ''' Key column name, which getColumnID also returns.
    ''' </summary>
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "EvaluationModelParameterID"
        End Get
    End Property
    ''' <summary>
    ''' This node has no children, so every ID yields Nothing.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function
    Public Overrides Function getColumnID() As String
        Return NodeKeyName()
    End Function
    Public Overrides Function getColumnName() As String
        Return "EvaluationModelParameterName"
    End Function
    ''' <summary>
    ''' List columns in display order. GrainGrade is shown here, while
    ''' getEvaluationModelParameterDoc reads GrainGradeID from the same list rows.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        defaultListColumns = New ExplorerListColumnCollection

        With defaultListColumns
            .Add("EvaluationModelParameterName", "Parameter Name", 100, FilterColumnTypes.Text)
            .Add("NkgCost", 50, _
                         HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("PkgCost", 50, _
                         HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("KkgCost", 50, _
                         HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("Price", 50, _
                         HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("InterestRate", 50, _
                         HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("LoanMonths", 50, _
                         HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("OverheadCosts", 50, _
                         HorizontalAlignment.Right, FilterColumnTypes.Number)
            .Add("SummerRain", 20, FilterColumnTypes.YesNo)
            .Add("GrainGrade", "Default Grain Grade", 100, FilterColumnTypes.Text)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With
    End Function
    ''' <summary>
    ''' Builds and returns a fresh default collection on each call.
    ''' </summary>
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub
    ''' <summary>
    ''' Reads the list view filtered by m_keyColumn and m_keyID and ordered by the sort fields. On
    ''' failure it returns Nothing with m_lastError set, so callers must check for Nothing.
    ''' </summary>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Dim dt As DataTable
        dt = m_dataUtil.getData( _
        "vw_EvaluationModelParameter_List", _
        m_keyColumn, _
        m_keyID, _
        m_sortColumn, _
        m_sortSequence)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt
    End Function
    Public Overrides Sub updateSortColumn( _
        ByVal sortColumn As String, _
        ByVal sortSequence As SortSequences)

    End Sub

    ''' <summary>
    ''' Imports one merge-document record. Edit mode first loads the existing row by nodeID, so
    ''' UpdateVer and the dates come from the database; then every field is overwritten from the
    ''' document and saved through updateDetail without a transaction. In Add mode nothing is
    ''' loaded.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal EvaluationModelParameter As MergeDocumentEvaluationModelParameter) As Boolean

        ' perform an import on this object
        m_editMode = editMode
        m_evaluationModelParameterID = nodeID
        If m_editMode = EditModes.Edit Then
            If Not getDetail() Then
                Return False
            End If
        End If

        m_evaluationModelParameterName = EvaluationModelParameter.EvaluationModelParameterName
        m_nkgCost = EvaluationModelParameter.NkgCost
        m_pkgCost = EvaluationModelParameter.PkgCost
        m_kkgCost = EvaluationModelParameter.KkgCost
        m_price = EvaluationModelParameter.Price
        m_interestRate = EvaluationModelParameter.InterestRate
        m_loanMonths = EvaluationModelParameter.LoanMonths
        m_overheadCosts = EvaluationModelParameter.OverheadCosts
        m_summerRain = EvaluationModelParameter.SummerRain
        ' A new Guid is built from the document's value. A value that the Guid constructor rejects
        ' throws out of this method instead of returning False, since nothing here catches it.
        m_uniqueRefLocal = New System.Guid(EvaluationModelParameter.UniqueRefLocal)
        m_grainGradeID = MergeValue(EvaluationModelParameter.GrainGradeID, EvaluationModelParameter.GrainGradeIDSpecified)

        Return updateDetail()

    End Function
    ''' <summary>
    ''' Builds an exportable document from the same rows, in the same order, as the list, and
    ''' returns Nothing when getListRows fails. For example, a row whose name and GrainGradeID are
    ''' both DBNull becomes a line with an empty name and no grain grade.
    ''' </summary>
    Public Function getEvaluationModelParameterDoc() As EvaluationModelParameterDoc

        Dim dt As DataTable

        dt = getListRows()
        If dt Is Nothing Then
            Return Nothing
        End If

        getEvaluationModelParameterDoc = New EvaluationModelParameterDoc

        For Each row As DataRow In dt.Rows
            ' & "" turns a DBNull name into a string, and a null grain grade is passed as an empty
            ' Nullable so that Add marks it unspecified. The numeric and SummerRain columns are
            ' converted directly, so DBNull in any of them throws.
            getEvaluationModelParameterDoc.Add(
              row.Item("EvaluationModelParameterName") & "", _
              row.Item("NkgCost"), _
              row.Item("PkgCost"), _
              row.Item("KkgCost"), _
              row.Item("Price"), _
              row.Item("InterestRate"), _
              row.Item("LoanMonths"), _
              row.Item("OverheadCosts"), _
              row.Item("SummerRain"), _
              If(IsDBNull(row.Item("GrainGradeID")), _
                 New Nullable(Of Integer), _
                 row.Item("GrainGradeID")))
        Next

    End Function

End Class
''' <summary>
''' Holds exported lines in an array that stays Nothing until the first Add.
''' </summary>
Public Class EvaluationModelParameterDoc
    Public EvaluationModelParameterLines() As EvaluationModelParameterLine
    Sub New()
    End Sub
    ''' <summary>
    ''' Grows the array by one slot per call with ReDim Preserve and stores the line in the new last
    ''' slot. For example, with 2 lines, count is 2, ReDim gives indexes 0 to 2, and the line goes
    ''' to index 2.
    ''' </summary>
    Public Sub Add(ByVal EvaluationModelParameterLine As EvaluationModelParameterLine)
        Dim count As Integer

        If (EvaluationModelParameterLines Is Nothing) Then
            count = 0
        Else
            count = EvaluationModelParameterLines.Length
        End If

        ReDim Preserve EvaluationModelParameterLines(count)

        EvaluationModelParameterLines(count) = EvaluationModelParameterLine
    End Sub

    ''' <summary>
    ''' Copies the values into a new line and appends it through the other Add.
    ''' </summary>
    Public Sub Add(ByVal EvaluationModelParameterName As String, ByVal NkgCost As Double, ByVal PkgCost As Double, ByVal KkgCost As Double, ByVal Price As Double, ByVal InterestRate As Double, ByVal LoanMonths As Double, ByVal OverheadCosts As Double, ByVal SummerRain As Boolean, ByVal GrainGradeID As Integer?)

        Dim EvaluationModelParameterLine As New EvaluationModelParameterLine

        With EvaluationModelParameterLine
            .EvaluationModelParameterName = EvaluationModelParameterName
            .NkgCost = NkgCost
            .PkgCost = PkgCost
            .KkgCost = KkgCost
            .Price = Price
            .InterestRate = InterestRate
            .LoanMonths = LoanMonths
            .OverheadCosts = OverheadCosts
            .SummerRain = SummerRain

            ' XmlSerializer writes GrainGradeID only when GrainGradeIDSpecified is True, so a
            ' missing grade is left out of the XML instead of being written as 0.
            If GrainGradeID.HasValue Then
                .GrainGradeID = GrainGradeID.Value
                .GrainGradeIDSpecified = True
            Else
                .GrainGradeID = Nothing
                .GrainGradeIDSpecified = False
            End If
        End With

        Add(EvaluationModelParameterLine)
    End Sub
End Class
''' <summary>
''' One serialisable parameter row; XmlSerializer writes its public fields, except the two marked
''' XmlIgnore.
''' </summary>
Public Class EvaluationModelParameterLine
    Public EvaluationModelParameterName As String
    Public NkgCost As Double
    Public PkgCost As Double
    Public KkgCost As Double
    Public Price As Double
    Public InterestRate As Double
    Public LoanMonths As Double
    Public OverheadCosts As Double
    Public SummerRain As Boolean
    Public GrainGradeID As Integer
    Public GrainGradeIDSpecified As Boolean
    <XmlIgnore()> Public UpdateItem As Boolean
    <XmlIgnore()> Public UpdateID As Long

    Sub New()

    End Sub

    ''' <summary>
    ''' Read-only, so XmlSerializer does not write it. Each read queries RALTEVIA_GrainGrade through
    ''' a new DataUtil, and it gives an empty string when no grade is specified.
    ''' </summary>
    Public ReadOnly Property GrainGrade As String
        Get
            If GrainGradeIDSpecified Then
                Dim du As New DataUtil
                GrainGrade = du.GetDBField("RALTEVIA_GrainGrade", "GrainGradeID", "Description", GrainGradeID)
            Else
                GrainGrade = ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Makes a copy of this instance.
    ''' </summary>
    ''' <returns></returns>
    Public Function Clone() As EvaluationModelParameterLine
        ' MemberwiseClone copies every field, and all of them are value types or strings, so the
        ' copy shares nothing mutable with the original.
        Return DirectCast(Me.MemberwiseClone(), EvaluationModelParameterLine)
    End Function
End Class
End Namespace
