' Loads, validates, saves and deletes a single recommendation record, and also serves as an
' explorer node that lists recommendations filtered by a chosen key column. The constructors fix
' the key mode, which getListRows and defaultListColumns read later; they also build the popup
' menu whose handlers open wizards or update the owner. formDetail or loadDetail must run before
' updateDetail, because they set m_editMode and m_recommendationID; updateDetail then picks the
' add or update stored procedure from that mode. getDetail reads one table row and then the
' associated RALTEVIA object when the licence allows it. GetPaddockSections walks base, derived
' and grouped recommendations and lab tests recursively, sharing two sorted visited lists across
' the calls.
Imports System.Data.SqlClient
Imports SoilMate.Linq

Namespace Data

    ''' <summary>
    ''' Each instance is either a detail object, filled by loadDetail, or a list node, configured by
    ''' a constructor; the menu handlers create fresh instances rather than reusing this one.
    ''' </summary>
    Public Class Recommendation
        Inherits Explorer
        Implements IGetPaddockSections

        ''' <summary>
        ''' Primary key of the loaded record: formDetail and loadDetail assign it, and updateDetail
        ''' overwrites it with the output parameter after a successful add.
        ''' </summary>
        Private m_recommendationID As Integer
        ''' <summary>
        ''' Typed as Object so it can hold either an integer ID or DBNull.Value; intToNull converts
        ''' it when saving, and GetPaddockSections tests it against DBNull.
        ''' </summary>
        Private m_recommendationGroupID As Object
        Private m_adviserID As Integer
        Private m_recommendationStatusID As Integer
        Private m_baseRecommendationID As Object
        Private m_recommendationName As String ' varchar(100)
        Private m_evaluationComments As String ' varchar(1000)
        Private m_recommendationComments As String ' varchar(1000)
        Private m_implementationComments As String ' varchar(1000)
        ''' <summary>
        ''' Sent to the database only when adding; SaveAsDetail resets it so that the copy is saved
        ''' under a new reference.
        ''' </summary>
        Private m_uniqueRefLocal As Guid
        Private m_dateCreated As Object
        Private m_dateModified As Object
        Private m_updateVer As Object
        ''' <summary>
        ''' Governs which path is taken: formDetail routes 1 through the upgrade dialog,
        ''' validateDetail accepts only 2, and the batch list filters on 2 or above.
        ''' </summary>
        Private m_recommendationVersion As Integer
        ''' <summary>
        ''' Listing queries keep only rows where this column is NULL, so a record that has this set
        ''' drops out of getListRows.
        ''' </summary>
        Private m_updatedRecommendationID As Object
        Private m_evaluationComments2 As String ' varchar(1000)
        Private m_evaluationComments3 As String ' varchar(1000)
        Private m_evaluationComments4 As String ' varchar(1000)
        Private m_recommendationComments2 As String ' varchar(1000)
        Private m_recommendationComments3 As String ' varchar(1000)
        Private m_recommendationComments4 As String ' varchar(1000)
        Private m_implementationComments2 As String ' varchar(1000)
        Private m_implementationComments3 As String ' varchar(1000)
        Private m_implementationComments4 As String ' varchar(1000)

        ''' <summary>
        ''' Stays Nothing unless getDetailAssociated runs with the RALTEVIA licence flag set;
        ''' loadDetail clears it at the start of every load.
        ''' </summary>
        Private m_recommendationRALTEVIA As RecommendationRALTEVIA

        ''' <summary>
        ''' Selects the filter that getListRows builds. The two SeasonYearID members need two IDs,
        ''' so only the three-argument constructor can set them.
        ''' </summary>
        Enum KeyCols
            RecommendationID
            AdviserID
            RecommendationGroupID
            SeasonYearID_FarmID
            SeasonYearID_PaddockID
            PaddockID
        End Enum
        ''' <summary>
        ''' The parameterless constructor assigns Nothing here, which an enum takes as its first
        ''' member, RecommendationID; because m_keyColumn is then empty, no key filter is applied.
        ''' </summary>
        Private m_keyCol As KeyCols
        ''' <summary>
        ''' Holds the enum member's name, used word for word as a SQL column name in getListRows;
        ''' the parameterless and two-key constructors leave it empty.
        ''' </summary>
        Private m_keyColumn As String ' Key column from SQL
        Private m_keyID As Long ' Key column value
        Private m_keyFarmID As Long ' Farm key
        Private m_keyPaddockID As Long ' Paddock key
        Private m_keySeasonYearID As Long
        ''' <summary>
        ''' getListRows falls back to DateCreated descending if the sort column is ever empty; the
        ''' batch list always sorts ascending on this column.
        ''' </summary>
        Private m_sortColumn As String = "DateCreated"
        Private m_sortSequence As SortSequences = SortSequences.Descending

        Private m_favouritesMenu As PopupMenuItem
        ''' <summary>
        ''' When True, updateDetail skips validateDetail, so a record without a name or with a
        ''' version other than 2 can still be saved.
        ''' </summary>
        Private m_merge As Boolean = False

        ''' <summary>
        ''' Produces an unfiltered list node: getListRows then returns every recommendation not yet
        ''' superseded, from vw_Recommendation_List.
        ''' </summary>
        Public Sub New()
            m_keyCol = Nothing
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>
        ''' Single-key list node; KeyColumn validates the key and throws before the menu is built if
        ''' the key is rejected.
        ''' </summary>
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            KeyColumn(KeyCol, KeyID)
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>
        ''' KeyID is the season year and KeyID2 is the farm or paddock. m_keyColumn stays empty, so
        ''' for the farm variant defaultListColumns still shows the Organisation and Farm columns.
        ''' </summary>
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long, ByVal KeyID2 As Long)
            Select Case KeyCol
                Case KeyCols.SeasonYearID_FarmID
                    m_keySeasonYearID = KeyID
                    m_keyFarmID = KeyID2
                Case KeyCols.SeasonYearID_PaddockID
                    m_keySeasonYearID = KeyID
                    m_keyPaddockID = KeyID2
                Case Else
                    Throw New InvalidKeyColumnException(KeyCol)
            End Select
            m_keyCol = KeyCol
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>
        ''' Accepts any defined member except SeasonYearID_PaddockID. For example,
        ''' KeyColumn(AdviserID, 7) stores "AdviserID" and 7, and getListRows then appends " AND
        ''' AdviserID = 7".
        ''' </summary>
        Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            ' Guards against integer values cast to KeyCols that match no member, since the name
            ' would otherwise be pasted into SQL as a column.
            If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then Throw New InvalidKeyColumnException(KeyCol)

            Select Case KeyCol
                Case KeyCols.SeasonYearID_PaddockID
                    Throw New InvalidKeyColumnException(KeyCol)
                Case Else
                    m_keyCol = KeyCol
                    m_keyColumn = KeyCol.ToString
                    m_keyID = KeyID
            End Select
        End Sub

        ''' <summary>
        ''' Replaces the base class's default Add entry. Favourites is always offered, while the
        ''' move, copy and owner items are added only for users without limited access.
        ''' </summary>
        Private Sub InitialisePopupMenuItems()
            RemoveDefaultAddMenuItem()

            Dim oThisAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly

            m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click, False, False, False, False, g_iconFavourite, True, False, False, True)
            m_popupMenuItemCollection.Add(m_favouritesMenu)

            If Not g_currentUserLimitedAccess Then
                Dim miMergeRecommendations As New PopupMenuItem("Move Recommendation", AddressOf moveRecommendation_Click, False, False, True, False, g_iconMove, False, False, False, True)
                m_popupMenuItemCollection.Add(miMergeRecommendations)

                Dim miRecommendationFromRecommendation As New PopupMenuItem("Recommendation from Recommendation...", AddressOf recommendationFromRecommendation_Click, False, False, True, False, g_iconRecommendation, False, False, False, True)
                m_popupMenuItemCollection.Add(miRecommendationFromRecommendation)

                Dim miChangeOwner As New PopupMenuItem("Make me Owner", AddressOf ChangeOwner_Click, False, False, True, False, g_iconUser, False, False, False, True)
                m_popupMenuItemCollection.Add(miChangeOwner)

            End If
        End Sub

        ''' <summary>
        ''' Both arguments are ignored; the dialog is scoped to the current user's adviser ID and
        ''' disposed once it closes.
        ''' </summary>
        Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

            Dim frmFavourites As Form = New frmAdviserFavourites(Me, New AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, g_currentUserAdviserID))
            frmFavourites.ShowDialog()
            frmFavourites.Dispose()
            frmFavourites = Nothing

        End Sub

        ''' <summary>
        ''' Loads the clicked record into a separate object, refuses any version other than 2, runs
        ''' the copy wizard, and on OK opens the detail form for the new ID the wizard reports.
        ''' </summary>
        Public Sub recommendationFromRecommendation_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            ' Get current detail

            Dim oRecommendationDetail As New Recommendation
            If Not oRecommendationDetail.loadDetail(EditModes.Edit, NodeID) Then
                MsgBox("Unable to load Recommendation" & vbNewLine & _
                    "Error: " & oRecommendationDetail.LastError, MsgBoxStyle.Exclamation)
            Else
                If oRecommendationDetail.RecommendationVersion <> 2 Then
                    MsgBox("The selected recommendation is from a previous version of SoilMate - please upgrade the recommendation to the latest version and try again", MsgBoxStyle.Information)
                    Return
                End If

                Dim result As DialogResult = DialogResult.Cancel
                Dim newRecommendationID As Long
                ' DialogResult and newRecommendationID are read before Dispose so that neither is
                ' taken from a disposed form.
                With New frmWizardRecommendationFromRecommendation(oRecommendationDetail)
                    .ShowDialog()
                    result = .DialogResult
                    newRecommendationID = .newRecommendationID
                    .Dispose()
                End With
                If result = DialogResult.OK Then
                    ' formDetail reloads oRecommendationDetail with the new ID and returns Nothing
                    ' if that load fails, so the form is shown only when it exists.
                    Dim frmDetail = CType(oRecommendationDetail.formDetail(EditModes.Edit, newRecommendationID), frmDetailRecommendation)
                    If Not frmDetail Is Nothing Then ShowForm(frmDetail)
                End If
            End If

        End Sub

        Public Sub moveRecommendation_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

            ' The wizard gets a blank Recommendation, the clicked node ID and 0 as its third
            ' argument.
            Dim frmMove As New frmWizardRecommendationMove(New Recommendation, NodeID, 0)
            frmMove.ShowDialog()
            frmMove.Dispose()
        End Sub

        Public Sub ChangeOwner_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim dc As New SoilMate_LinqDataContext(g_connectionString)
            Dim rec As SoilMate.Linq.Recommendation
            ' FirstOrDefault yields Nothing when no row has this ID, which the next check turns
            ' into an error message.
            rec = (From Recommendation In dc.Recommendations Where Recommendation.RecommendationID = NodeID).FirstOrDefault
            If rec Is Nothing Then
                MessageBox.Show("Unable to load Recommendation", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            rec.AdviserID = g_currentUserAdviserID
            Try
                dc.SubmitChanges()
            Catch ex As Exception
                ' The full exception text, stack included, is shown because ex.ToString is used
                ' rather than ex.Message.
                MessageBox.Show("Unable to update Recommendation" & vbNewLine & "Error: " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

#Region "Properties"

        ' Primary key
        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return m_recommendationID
            End Get
        End Property

        ''' <summary>
        ''' Every setter writes and sets m_modified only when the value really changes; the Object
        ''' and Guid fields use compareObject because they may hold DBNull.Value.
        ''' </summary>
        Public Property RecommendationGroupID() As Object
            Get
                Return m_recommendationGroupID
            End Get
            Set(ByVal Value As Object)
                If Not compareObject(m_recommendationGroupID, Value) Then
                    m_recommendationGroupID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdviserID() As Integer
            Get
                Return m_adviserID
            End Get
            Set(ByVal Value As Integer)
                If m_adviserID <> Value Then
                    m_adviserID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property RecommendationStatusID() As Integer
            Get
                Return m_recommendationStatusID
            End Get
            Set(ByVal Value As Integer)
                If m_recommendationStatusID <> Value Then
                    m_recommendationStatusID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property BaseRecommendationID() As Object
            Get
                Return m_baseRecommendationID
            End Get
            Set(ByVal Value As Object)
                If Not compareObject(m_baseRecommendationID, Value) Then
                    m_baseRecommendationID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property RecommendationName() As String
            Get
                Return m_recommendationName
            End Get
            Set(ByVal Value As String)
                ' VB string comparison treats Nothing and "" as equal, so changing Nothing to ""
                ' leaves m_modified False.
                If m_recommendationName <> Value Then
                    m_recommendationName = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property EvaluationComments() As String
            Get
                Return m_evaluationComments
            End Get
            Set(ByVal Value As String)
                If m_evaluationComments <> Value Then
                    m_evaluationComments = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property EvaluationComments2() As String
            Get
                Return m_evaluationComments2
            End Get
            Set(ByVal Value As String)
                If m_evaluationComments2 <> Value Then
                    m_evaluationComments2 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property EvaluationComments3() As String
            Get
                Return m_evaluationComments3
            End Get
            Set(ByVal Value As String)
                If m_evaluationComments3 <> Value Then
                    m_evaluationComments3 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property EvaluationComments4() As String
            Get
                Return m_evaluationComments4
            End Get
            Set(ByVal Value As String)
                If m_evaluationComments4 <> Value Then
                    m_evaluationComments4 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property RecommendationComments() As String
            Get
                Return m_recommendationComments
            End Get
            Set(ByVal Value As String)
                If m_recommendationComments <> Value Then
                    m_recommendationComments = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property RecommendationComments2() As String
            Get
                Return m_recommendationComments2
            End Get
            Set(ByVal Value As String)
                If m_recommendationComments2 <> Value Then
                    m_recommendationComments2 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property RecommendationComments3() As String
            Get
                Return m_recommendationComments3
            End Get
            Set(ByVal Value As String)
                If m_recommendationComments3 <> Value Then
                    m_recommendationComments3 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property RecommendationComments4() As String
            Get
                Return m_recommendationComments4
            End Get
            Set(ByVal Value As String)
                If m_recommendationComments4 <> Value Then
                    m_recommendationComments4 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ImplementationComments() As String
            Get
                Return m_implementationComments
            End Get
            Set(ByVal Value As String)
                If m_implementationComments <> Value Then
                    m_implementationComments = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ImplementationComments2() As String
            Get
                Return m_implementationComments2
            End Get
            Set(ByVal Value As String)
                If m_implementationComments2 <> Value Then
                    m_implementationComments2 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ImplementationComments3() As String
            Get
                Return m_implementationComments3
            End Get
            Set(ByVal Value As String)
                If m_implementationComments3 <> Value Then
                    m_implementationComments3 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ImplementationComments4() As String
            Get
                Return m_implementationComments4
            End Get
            Set(ByVal Value As String)
                If m_implementationComments4 <> Value Then
                    m_implementationComments4 = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property UniqueRefLocal() As Guid
            Get
                Return m_uniqueRefLocal
            End Get
            Set(ByVal Value As Guid)
                If Not compareObject(m_uniqueRefLocal, Value) Then
                    m_uniqueRefLocal = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property RecommendationVersion() As Integer
            Get
                Return m_recommendationVersion
            End Get
            Set(ByVal Value As Integer)
                If m_recommendationVersion <> Value Then
                    m_recommendationVersion = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property UpdatedRecommendationID() As Object
            Get
                Return m_updatedRecommendationID
            End Get
            Set(ByVal Value As Object)
                If Not compareObject(m_updatedRecommendationID, Value) Then
                    m_updatedRecommendationID = Value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Nothing when the licence hides RALTEVIA data or before any load has happened.
        ''' </summary>
        Public ReadOnly Property RecommendationRALTEVIA() As RecommendationRALTEVIA
            Get
                Return m_recommendationRALTEVIA
            End Get
        End Property

        ''' <summary>
        ''' The key accessors expose the constructor settings; the SeasonYearID values stay 0 unless
        ''' the three-argument constructor was used.
        ''' </summary>
        Public ReadOnly Property KeyCol() As KeyCols
            Get
                Return m_keyCol
            End Get
        End Property

        Public ReadOnly Property KeyFarmID() As Long
            Get
                Return m_keyFarmID
            End Get
        End Property

        Public ReadOnly Property KeyPaddockID() As Long
            Get
                Return m_keyPaddockID
            End Get
        End Property

        Public ReadOnly Property KeySeasonYearID() As Long
            Get
                Return m_keySeasonYearID
            End Get
        End Property

#End Region

        ' Data routines
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
            ' Only Edit is supported. The record is loaded, then version 2 opens the form
            ' directly, version 1 first needs the upgrade dialog accepted, and any other version
            ' or a failed load returns Nothing with m_lastError set.
            m_editMode = editMode
            m_recommendationID = nodeID

            Select Case m_editMode
                Case EditModes.Edit
                    If loadDetail(editMode, nodeID) Then
                        Select Case m_recommendationVersion
                            Case 1
                                ' When the upgrade dialog is cancelled, m_lastError is "Cancel by
                                ' user" and the method falls through to return Nothing.
                                If loadVersion1() Then Return New frmDetailRecommendation(Me)
                            Case 2
                                Return New frmDetailRecommendation(Me)
                            Case Else
                                m_lastError = "Unsupported Recommendation version (" & m_recommendationVersion & ")"
                        End Select
                    End If
                    Return Nothing
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return Nothing
            End Select
        End Function

        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
            ' Mode and ID are stored before dispatching, so a later updateDetail uses the same
            ' mode even when this load fails.
            m_editMode = editMode
            m_recommendationID = nodeID
            ' The associated object is cleared first so a failed reload cannot leave the previous
            ' record's RALTEVIA data attached.
            m_recommendationRALTEVIA = Nothing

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

        ''' <summary>
        ''' Resets the core fields to their add-mode defaults. RecommendationVersion starts at 0, so
        ''' the caller must set it to 2 before updateDetail or validation fails.
        ''' </summary>
        Private Function addDetail() As Boolean
            m_recommendationGroupID = DBNull.Value
            m_adviserID = 0
            m_recommendationStatusID = 1
            m_baseRecommendationID = DBNull.Value
            m_recommendationName = ""
            m_evaluationComments = Nothing
            m_recommendationComments = Nothing
            m_implementationComments = Nothing
            m_uniqueRefLocal = Nothing
            m_dateCreated = Nothing
            m_dateModified = Nothing
            m_updateVer = Nothing
            m_recommendationVersion = 0
            m_updatedRecommendationID = DBNull.Value
            m_modified = False

            Return True
        End Function

        ''' <summary>
        ''' Requires exactly one row for the ID; for example, a missing record returns False with
        ''' "Unexpected number of records returned 0".
        ''' </summary>
        Private Function getDetail() As Boolean

            Dim dt As DataTable = m_dataUtil.getData("Recommendation", "RecommendationID", m_recommendationID)
            If dt Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            ElseIf dt.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & dt.Rows.Count
                Return False
            End If

            With dt.Rows(0)
                ' Any cast failure or missing column throws inside this block and is reported as
                ' "Invalid column - " plus the exception message.
                Try
                    m_recommendationGroupID = .Item("RecommendationGroupID")
                    m_adviserID = CType(.Item("AdviserID"), Integer)
                    m_recommendationStatusID = CType(.Item("RecommendationStatusID"), Integer)
                    m_baseRecommendationID = .Item("BaseRecommendationID")
                    ' Assigned without convNullToNothing, so a NULL name fails the String
                    ' conversion and ends up in the catch.
                    m_recommendationName = .Item("RecommendationName")
                    ' Comment columns can be NULL, so they go through convNullToNothing and are
                    ' stored as Nothing rather than as a DBNull.
                    m_evaluationComments = convNullToNothing(.Item("EvaluationComments"))
                    m_recommendationComments = convNullToNothing(.Item("RecommendationComments"))
                    m_implementationComments = convNullToNothing(.Item("ImplementationComments"))
                    m_implementationComments2 = convNullToNothing(.Item("ImplementationComments2"))
                    m_implementationComments3 = convNullToNothing(.Item("ImplementationComments3"))
                    m_implementationComments4 = convNullToNothing(.Item("ImplementationComments4"))
                    m_recommendationComments2 = convNullToNothing(.Item("RecommendationComments2"))
                    m_recommendationComments3 = convNullToNothing(.Item("RecommendationComments3"))
                    m_recommendationComments4 = convNullToNothing(.Item("RecommendationComments4"))
                    m_evaluationComments2 = convNullToNothing(.Item("EvaluationComments2"))
                    m_evaluationComments3 = convNullToNothing(.Item("EvaluationComments3"))
                    m_evaluationComments4 = convNullToNothing(.Item("EvaluationComments4"))
                    m_uniqueRefLocal = .Item("UniqueRefLocal")
                    m_dateCreated = .Item("DateCreated")
                    m_dateModified = .Item("DateModified")
                    m_updateVer = .Item("UpdateVer")
                    m_recommendationVersion = .Item("RecommendationVersion")
                    m_updatedRecommendationID = .Item("UpdatedRecommendationID")
                    ' The flag is cleared only after every column has been copied, because the
                    ' property setters are bypassed here.
                    m_modified = False

                    ' A failure to load the associated object fails the whole load, even though
                    ' every column has already been read.
                    If Not getDetailAssociated() Then Return False

                    Return True

                Catch ex As Exception
                    m_lastError = "Invalid column - " & ex.Message
                    Return False
                End Try
            End With
        End Function

        Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            Dim spName As String

            Select Case m_editMode
                Case EditModes.Add
                    spName = "sp_Recommendation_Add"
                Case EditModes.Edit
                    spName = "sp_Recommendation_Update"
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False
            End Select
            ' Validation runs only after the mode check, so an undefined mode reports the mode
            ' error first.
            If Not m_merge AndAlso Not validateDetail() Then Return False

            ' A bound of 20 gives 21 slots, indices 0 to 20; each slot below is filled exactly
            ' once.
            Dim [paramArray](20) As SqlParameter
            Dim paramRecommendationID As SqlParameter = Nothing
            Select Case m_editMode
                Case EditModes.Add
                    ' On add the ID is an output parameter that the procedure fills; on edit it
                    ' carries the existing key.
                    paramRecommendationID = AddNewSQLParameter("@RecommendationID", SqlDbType.Int, ParameterDirection.Output)
                Case EditModes.Edit
                    paramRecommendationID = AddNewSQLParameter("@RecommendationID", m_recommendationID, SqlDbType.Int)
            End Select
            [paramArray](0) = paramRecommendationID
            ' intToNull turns the Object-typed IDs into database parameter values, which may be
            ' DBNull when unset.
            [paramArray](1) = AddNewSQLParameter("@RecommendationGroupID", intToNull(m_recommendationGroupID), SqlDbType.Int)
            [paramArray](2) = AddNewSQLParameter("@AdviserID", m_adviserID, SqlDbType.Int)
            [paramArray](3) = AddNewSQLParameter("@RecommendationStatusID", m_recommendationStatusID, SqlDbType.Int)
            [paramArray](4) = AddNewSQLParameter("@BaseRecommendationID", intToNull(m_baseRecommendationID), SqlDbType.Int)
            ' The size of 100 matches the column width noted on m_recommendationName.
            [paramArray](5) = AddNewSQLParameter("@RecommendationName", m_recommendationName, SqlDbType.VarChar, 100)
            ' stringToNull converts the comment strings before binding, and no size is given for
            ' them.
            [paramArray](6) = AddNewSQLParameter("@EvaluationComments", stringToNull(m_evaluationComments), SqlDbType.VarChar)
            [paramArray](7) = AddNewSQLParameter("@RecommendationComments", stringToNull(m_recommendationComments), SqlDbType.VarChar)
            [paramArray](8) = AddNewSQLParameter("@ImplementationComments", stringToNull(m_implementationComments), SqlDbType.VarChar)
            [paramArray](9) = AddNewSQLParameter("@EvaluationComments2", stringToNull(m_evaluationComments2), SqlDbType.VarChar)
            [paramArray](10) = AddNewSQLParameter("@RecommendationComments2", stringToNull(m_recommendationComments2), SqlDbType.VarChar)
            [paramArray](11) = AddNewSQLParameter("@ImplementationComments2", stringToNull(m_implementationComments2), SqlDbType.VarChar)
            [paramArray](12) = AddNewSQLParameter("@EvaluationComments3", stringToNull(m_evaluationComments3), SqlDbType.VarChar)
            [paramArray](13) = AddNewSQLParameter("@RecommendationComments3", stringToNull(m_recommendationComments3), SqlDbType.VarChar)
            [paramArray](14) = AddNewSQLParameter("@ImplementationComments3", stringToNull(m_implementationComments3), SqlDbType.VarChar)
            [paramArray](15) = AddNewSQLParameter("@EvaluationComments4", stringToNull(m_evaluationComments4), SqlDbType.VarChar)
            [paramArray](16) = AddNewSQLParameter("@RecommendationComments4", stringToNull(m_recommendationComments4), SqlDbType.VarChar)
            [paramArray](17) = AddNewSQLParameter("@ImplementationComments4", stringToNull(m_implementationComments4), SqlDbType.VarChar)
            [paramArray](18) = AddNewSQLParameter("@RecommendationVersion", m_recommendationVersion, SqlDbType.Int)
            [paramArray](19) = AddNewSQLParameter("@UpdatedRecommendationID", intToNull(m_updatedRecommendationID), SqlDbType.Int)
            ' The two modes differ only in this last slot, which keeps the array length at 21 for
            ' both procedures.
            Select Case m_editMode
                Case EditModes.Add
                    [paramArray](20) = AddNewSQLParameter("@UniqueRefLocal", guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
                Case Else
                    [paramArray](20) = AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
            End Select
            Try
                ' executeSP reports a failure through its return value and lastError, while any
                ' thrown exception is caught below; both paths return False with m_lastError set.
                If m_dataUtil.executeSP(spName, [paramArray], transaction) Then
                    Select Case m_editMode
                        Case EditModes.Add
                            ' Only an add copies the generated ID back; m_editMode remains Add, so
                            ' calling updateDetail again runs the add procedure again.
                            m_recommendationID = paramRecommendationID.Value
                        Case Else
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
        ''' Concatenating with "" turns a Nothing name into "", so both Nothing and an empty string
        ''' fail the first check.
        ''' </summary>
        Private Function validateDetail() As Boolean

            If "" & m_recommendationName & "" = "" Then
                m_lastError = "Recommendation Name must not be blank"
                Return False
            End If

            ' Version 1 records must pass through loadVersion1 and be set to 2 before they can be
            ' saved.
            If m_recommendationVersion <> 2 Then
                m_lastError = "Invalid Recommendation Version"
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Validates every ID before deleting any, so one record owned by another adviser blocks
        ''' the whole batch. Deletes then run in list order and stop at the first failure; the
        ''' deletion notice is sent only after all succeed.
        ''' </summary>
        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

            For Each ID As Integer In IDCollection
                If Not Me.validateDeleteDetail(ID) Then Return False
            Next

            For Each ID As Integer In IDCollection
                ' Earlier deletes in the loop are not undone by this method; they can be rolled
                ' back only when the caller passes a transaction.
                If Not Me.deleteDetailMerge(ID, transaction) Then Return False
            Next

            ' Send deletion to Corner Post
            DataUtil.sendDeletionToCornerPost("Recommendation", IDCollection)

            Return True

        End Function

        ''' <summary>
        ''' Public and free of the ownership check, so callers other than deleteDetail can remove a
        ''' record that belongs to any adviser.
        ''' </summary>
        Public Function deleteDetailMerge(ByVal ID As Integer, Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

            Dim [paramArray](0) As SqlParameter
            [paramArray](0) = New SqlParameter("@RecommendationID", ID)

            If Not m_dataUtil.executeSP("sp_Recommendation_Delete", [paramArray], transaction) Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If

            Return True
        End Function

        Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
            ' The error is cleared first so that a successful check leaves no stale message
            ' behind.
            m_lastError = ""

            ' A full load (including the RALTEVIA part when licensed) is used only to read
            ' AdviserID. A record that cannot be loaded also blocks the delete.
            Dim oRecommendation As New Recommendation
            If Not oRecommendation.loadDetail(EditModes.Edit, ID) Then
                m_lastError = "Error loading Recommendation." & vbNewLine & _
                    "Error: " & oRecommendation.LastError
                Return False
            End If

            ' Ownership means the stored AdviserID equals the logged-in user's adviser ID.
            If oRecommendation.AdviserID <> g_currentUserAdviserID Then
                m_lastError = "Recommendation does not belong to the current adviser - unable to delete"
                Return False
            End If

            Return True
        End Function

#Region "Explorer routines"

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return "Recommendation"
            End Get
        End Property

        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                Return "RecommendationID"
            End Get
        End Property

        ''' <summary>
        ''' The child folder is keyed by this recommendation's ID. Lab Test Results is always added,
        ''' and History only when the licence enables ShowSMEA.
        ''' </summary>
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Dim oFolder As New Folder("RecommendationID", nodeID)

            With oFolder
                .addNode("Lab Test Results", New RecommendationLabTest(nodeID))
                If g_currentUserLicenceDetail.ShowSMEA Then .addNode("History", New RecommendationHistory(nodeID))
            End With

            Return CType(oFolder, Explorer)
        End Function

        Public Overrides Function getColumnID() As String
            Return NodeKeyName
        End Function

        Public Overrides Function getColumnName() As String
            Return "RecommendationName"
        End Function

        ''' <summary>
        ''' Columns depend on the key mode. Unkeyed lists show Organisation, Farm and Paddock; an
        ''' AdviserID-keyed list shows only Paddock of the three; the SeasonYearID_PaddockID list
        ''' shows none of them.
        ''' </summary>
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            Dim oColumns As New ExplorerListColumnCollection

            With oColumns
                .Add("RecommendationName", "Name", 150, FilterColumnTypes.Text)
                .Add("RecommendationStatus", "Status", 80, FilterColumnTypes.Text)
                If m_keyCol <> KeyCols.SeasonYearID_PaddockID Then
                    If m_keyColumn = "" Then
                        .Add("OrganisationName", "Organisation", 120, FilterColumnTypes.Text)
                        .Add("FarmName", "Farm", 120, FilterColumnTypes.Text)
                    End If
                    .Add("PaddockName", "Paddock", 120, FilterColumnTypes.Text)
                End If
                ' Uses the overload with no caption, unlike the other columns.
                .Add("Adviser", 60, FilterColumnTypes.Text)
                .Add("RecommendationVersion", "Version", 50, FilterColumnTypes.Number)
                .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
                .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
            End With

            Return oColumns
        End Function

        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            getListRowsColumns = defaultListColumns()
        End Function

        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
        End Sub

        ''' <summary>
        ''' Every query starts with "UpdatedRecommendationID IS NULL " so superseded records never
        ''' appear. For example, season year 3 and farm 12 give "UpdatedRecommendationID IS NULL AND
        ''' SeasonYearID = 3 AND FarmID = 12".
        ''' </summary>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
            Dim viewName As String = ""
            Dim whereClause As String = "UpdatedRecommendationID IS NULL "
            Dim sortSeq As Integer

            Select Case m_keyCol
                Case KeyCols.SeasonYearID_FarmID
                    viewName = "vw_Recommendation_List"
                    ' The trailing space in the initial clause separates it from this fragment,
                    ' which has no leading space.
                    whereClause = whereClause & "AND SeasonYearID = " & m_keySeasonYearID & " AND FarmID = " & m_keyFarmID
                Case KeyCols.SeasonYearID_PaddockID
                    viewName = "vw_Recommendation_List"
                    whereClause = whereClause & " AND SeasonYearID = " & m_keySeasonYearID & " AND PaddockID = " & m_keyPaddockID

                ' Paddock-keyed lists read the lab-test variant of the view, but filter on
                ' m_keyColumn in the same way as the default case.
                Case KeyCols.PaddockID
                    viewName = "vw_Recommendation_List_LabTest"
                    If m_keyColumn <> "" Then whereClause = whereClause & " AND " & m_keyColumn & " = " & m_keyID

                Case Else
                    viewName = "vw_Recommendation_List"
                    If m_keyColumn <> "" Then whereClause = whereClause & " AND " & m_keyColumn & " = " & m_keyID
            End Select

            ' Restores the default sort when the column has been emptied; sortSeq is the value
            ' passed to getData.
            If m_sortColumn = "" Then
                m_sortColumn = "DateCreated"
                sortSeq = SortSequences.Descending
            Else
                sortSeq = m_sortSequence
            End If

            ' The ID, value and clause are concatenated into SQL text; the Long fields mean only
            ' numbers are inserted, but m_keyColumn is inserted as a name.
            getListRows = m_dataUtil.getData(viewName, "*", whereClause, m_sortColumn, sortSeq, True)
            ' Nothing from getData signals failure; the error is copied so callers can read
            ' LastError.
            If getListRows Is Nothing Then m_lastError = m_dataUtil.lastError
        End Function

        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
            Return
        End Sub

#End Region

        ''' <summary>
        ''' Tries to load the associated row in edit mode and, if that fails, falls back to a blank
        ''' add-mode object for the same ID, so a recommendation without one still loads; only when
        ''' both fail does the whole load fail.
        ''' </summary>
        Private Function getDetailAssociated() As Boolean
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                Dim oRecommendation As New RecommendationRALTEVIA
                If Not oRecommendation.loadDetail(EditModes.Edit, m_recommendationID) Then
                    If Not oRecommendation.loadDetail(EditModes.Add, m_recommendationID) Then
                        Return False
                    End If
                End If
                m_recommendationRALTEVIA = oRecommendation
            End If

            Return True
        End Function

        ''' <summary>
        ''' Reads the last-used view sorted by DateModified descending, passing "" and 0 as the key
        ''' column and value.
        ''' </summary>
        Function getLastUsed() As DataTable

            ' Get data for form

            getLastUsed = m_dataUtil.getData("vw_Recommendation_List_LastUsed", "", 0, "DateModified", SortSequences.Descending)
            If getLastUsed Is Nothing Then m_lastError = m_dataUtil.lastError

        End Function

        ''' <summary>
        ''' The upgrade dialog works on this same object, so accepted changes stay in its fields for
        ''' the detail form that formDetail opens next.
        ''' </summary>
        Private Function loadVersion1() As Boolean

            Dim frmUpgrade As New frmDetailRecommendationUpgradeV1(Me)

            Dim result As DialogResult = frmUpgrade.ShowDialog()
            frmUpgrade.Dispose()
            If result = Windows.Forms.DialogResult.OK Then
                Return True
            Else
                m_lastError = "Cancel by user"
                Return False
            End If

        End Function

        ''' <summary>
        ''' Gets the current number of recommendations for this paddock and the same year and farm.
        ''' Used to allow user to update record number.
        ''' </summary>
        ''' <returns>The current number of recommendations - returns -1 in the case of an error</returns>
        ''' <remarks>This is an atrocious way of doing it but we're limited in time</remarks>
        Public Function getCurrentCount() As Integer
            ' We do this by running a custom query to get the count of all recommendaitons and comparing it to the count of those that were "later"
            ' First get the farm and year for the current record
            Dim dt As DataTable = m_dataUtil.getData("vw_Recommendation_list", "RecommendationID", m_recommendationID, "", SortSequences.Ascending)
            ' The current record's season year and farm are read from the list view; a missing or
            ' duplicated row returns -1 before any count is attempted.
            If dt Is Nothing OrElse dt.Rows.Count <> 1 Then
                Return -1
            End If
            Dim year As Object = dt.Rows(0).Item("SeasonYearID")
            Dim farmID As Object = dt.Rows(0).Item("FarmID")

            ' Fragments are joined with tab characters, which SQL treats as whitespace. The query
            ' counts recommendations on the same paddock, year and farm with status 2, excluding
            ' this one; for example, this record plus two such others returns 2.
            Dim commandText As String = "SELECT COUNT(*) AS row_count"
            commandText &= vbTab & "FROM vw_Recommendation_List"
            commandText &= vbTab & "WHERE PaddockID IN (SELECT PaddockID FROM vw_Recommendation_List WHERE RecommendationID = " & m_recommendationID & ")" 'select paddock
            commandText &= vbTab & "AND RecommendationID <> " & m_recommendationID 'exclude the one we're viewing
            ' year and farmID are Objects taken straight from the row and concatenated into the
            ' text as they are.
            commandText &= " AND SeasonYearID = " & year & " AND FarmID = " & farmID 'the same year and farm
            commandText &= vbTab & "AND RecommendationStatusID = " & 2 'current only

            dt = m_dataUtil.getData(commandText)
            ' An empty or failed result gives -1 with the data layer's error copied; otherwise
            ' row_count is converted to Integer on return.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                m_lastError = m_dataUtil.lastError
                Return -1
            Else
                Return dt.Rows(0).Item("row_count")
            End If
        End Function

        ''' <summary>
        ''' The farm ID comes back through an output parameter seeded with 0; on failure the method
        ''' returns 0 and sets m_lastError.
        ''' </summary>
        Public Function GetFarmID(ByVal ID As Long) As Long
            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@RecommendationID", ID)
            params(1) = New SqlParameter("@FarmID", 0)
            params(1).Direction = ParameterDirection.Output

            If Not m_dataUtil.executeSP("sp_GetFarmFromRecommendation", params, Nothing) Then
                m_lastError = m_dataUtil.lastError
                Return 0
            Else
                Return params(1).Value
            End If
        End Function

        ''' <summary>
        ''' Recursively gathers paddock section IDs reachable from this record. Recommendations and
        ''' LabTests act as shared visited sets, kept sorted after every Add because BinarySearch
        ''' needs sorted input. Each ID is marked before recursing, so cycles such as a base that
        ''' points back to a derived record end instead of looping.
        ''' </summary>
        Public Function GetPaddockSections(ByVal LabTests As System.Collections.ArrayList, ByVal Recommendations As System.Collections.ArrayList) As System.Collections.ArrayList Implements IGetPaddockSections.GetPaddockSections
            Dim Result As New ArrayList

            ' Marks this record as visited so that recursive calls reached from it do not process
            ' it again.
            If Recommendations.BinarySearch(m_recommendationID, New LongComparer) < 0 Then
                Recommendations.Add(m_recommendationID)
                Recommendations.Sort(New LongComparer)
            End If

            ' Base Recommendation(s)
            If Not TypeOf (m_baseRecommendationID) Is DBNull Then
                ' The base record is followed only if it has not already been visited, and its
                ' sections are merged into Result, which is then re-sorted.
                If Recommendations.BinarySearch(m_baseRecommendationID, New LongComparer()) < 0 Then
                    Recommendations.Add(m_baseRecommendationID)
                    Recommendations.Sort(New LongComparer)
                    Dim BaseRecommendation As New Recommendation
                    BaseRecommendation.loadDetail(EditModes.Edit, m_baseRecommendationID)
                    Result.AddRange(BaseRecommendation.GetPaddockSections(LabTests, Recommendations))
                    Result.Sort(New LongComparer)
                End If
            End If

            ' Derived Recommendation(s)
            Dim dt As DataTable = m_dataUtil.getData("Recommendation", "BaseRecommendationID", m_recommendationID)
            ' Records that name this one as their base are derived copies; each unvisited one is
            ' loaded and walked in the same way.
            For Each dr As DataRow In dt.Rows
                If Recommendations.BinarySearch(dr("RecommendationID"), New LongComparer) < 0 Then
                    Recommendations.Add(dr("RecommendationID"))
                    Recommendations.Sort(New LongComparer)
                    Dim DerivedRecommendation As New Recommendation
                    DerivedRecommendation.loadDetail(EditModes.Edit, dr("RecommendationID"))
                    Result.AddRange(DerivedRecommendation.GetPaddockSections(LabTests, Recommendations))
                    Result.Sort(New LongComparer)
                End If
            Next

            ' Paddock Sections and LabTests
            dt = m_dataUtil.getData("vw_RecommendationEvaluation_List", "RecommendationID", m_recommendationID)
            ' Each evaluation row gives either a paddock section ID, added directly, or, when that
            ' is NULL, a lab test ID whose own sections are gathered through
            ' LabTest.GetPaddockSections.
            For Each dr As DataRow In dt.Rows
                Dim PaddockSectionID As Object = dr("PaddockSectionID")
                Dim LabTestID As Object = dr("LabTestID")
                If TypeOf (PaddockSectionID) Is DBNull Then
                    If Not TypeOf (LabTestID) Is DBNull Then
                        If LabTests.BinarySearch(LabTestID, New LongComparer) < 0 Then
                            LabTests.Add(LabTestID)
                            LabTests.Sort(New LongComparer)
                            ' Lab tests are loaded with the RALTEVIA result source before their
                            ' sections are requested.
                            Dim LabTest As New LabTest(LabTest.ResultSources.RALTEVIA)
                            LabTest.loadDetail(EditModes.Edit, LabTestID)
                            Result.AddRange(LabTest.GetPaddockSections(LabTests, Recommendations))
                            Result.Sort(New LongComparer)
                        End If
                    End If
                Else
                    ' Direct additions are checked against Result, which stays sorted, so the same
                    ' section ID is not added twice here.
                    If Result.BinarySearch(PaddockSectionID, New LongComparer) < 0 Then
                        Result.Add(PaddockSectionID)
                        Result.Sort(New LongComparer)
                    End If
                End If
            Next

            ' Recommendation Group (if any)
            If Not TypeOf (m_recommendationGroupID) Is DBNull Then
                ' Group members come from a list node keyed on the group, so the getListRows
                ' filter applies and superseded members are skipped.
                Dim RecommendationList As New Recommendation(KeyCols.RecommendationGroupID, m_recommendationGroupID)
                For Each dr As DataRow In RecommendationList.getListRows().Rows
                    If Recommendations.BinarySearch(dr("RecommendationID"), New LongComparer) < 0 Then
                        Recommendations.Add(dr("RecommendationID"))
                        Recommendations.Sort(New LongComparer)
                        Dim Recommendation As New Recommendation
                        Recommendation.loadDetail(EditModes.Edit, dr("RecommendationID"))
                        Result.AddRange(Recommendation.GetPaddockSections(LabTests, Recommendations))
                        Result.Sort(New LongComparer)
                    End If
                Next
            End If

            Return Result
        End Function


        ''' <summary>
        ''' Runs through selectData with the caller's transaction, so it can see rows written
        ''' earlier in that same transaction.
        ''' </summary>
        Public Function getRecommendationEvaluations(ByVal transaction As SqlTransaction) As DataTable
            Dim commandText As String = "SELECT * FROM vw_RecommendationEvaluation_List" &
                " WHERE RecommendationID=" & m_recommendationID
            getRecommendationEvaluations = m_dataUtil.selectData(commandText, transaction)
        End Function

        ''' <summary>
        ''' Builds a filter for batch reports on version 2 or later. ColumnName is inserted as a SQL
        ''' identifier, and SeasonID and GrowingYear are added only when supplied. TakeSample keeps
        ''' records with exactly one evaluation; SoilFertility also requires exactly one evaluation
        ''' whose crop type is 5 or 11.
        ''' </summary>
        Public Function getListRowsBatchRecommendation(ByVal ColumnName As String, ByVal ColumnID As Long, ByVal SeasonID As Object, ByVal GrowingYear As Object, ByVal ReportType As SoilMate.Recommendation.ReportTypes) As DataTable

            Dim whereClause As String = "RecommendationVersion >= 2"

            If Not ColumnName Is Nothing Then
                whereClause &= " AND " & ColumnName & " = " & ColumnID
            End If
            If Not SeasonID Is Nothing Then whereClause &= " AND SeasonID = " & SeasonID
            If Not GrowingYear Is Nothing Then whereClause &= " AND GrowingYear = " & GrowingYear
            Select Case ReportType
                Case SoilMate.Recommendation.ReportTypes.TakeSample

                    ' The correlated subquery counts evaluation rows per listed recommendation,
                    ' and the record is kept only when that count is exactly 1.
                    whereClause &= " AND (SELECT COUNT(*) FROM RecommendationEvaluation WHERE RecommendationEvaluation.RecommendationID = vw_Recommendation_List.RecommendationID) = 1"

                Case SoilMate.Recommendation.ReportTypes.SoilFertility

                    whereClause &= " AND (SELECT COUNT(*) FROM RecommendationEvaluation WHERE RecommendationEvaluation.RecommendationID = vw_Recommendation_List.RecommendationID) = 1"
                    whereClause &= " AND (SELECT COUNT(*) FROM RecommendationEvaluation"
                    whereClause &= " INNER JOIN Evaluation ON RecommendationEvaluation.EvaluationID = Evaluation.EvaluationID"
                    whereClause &= " INNER JOIN Ref_Crop ON RecommendationEvaluation.CropID = Ref_Crop.CropID"
                    whereClause &= " WHERE RecommendationEvaluation.RecommendationID = vw_Recommendation_List.RecommendationID"
                    whereClause &= " AND Ref_Crop.CropTypeID in (" & CInt(5).ToString & "," & CInt(11).ToString & "))  = 1"

            End Select

            ' Sorted ascending on m_sortColumn whatever m_sortSequence holds, and the view name
            ' must match the one the subqueries correlate with.
            getListRowsBatchRecommendation = m_dataUtil.getData("vw_Recommendation_List", "*",
                                                           whereClause,
                                                           m_sortColumn, SortSequences.Ascending, True)

            If getListRowsBatchRecommendation Is Nothing Then m_lastError = m_dataUtil.lastError
        End Function

        ''' <summary>
        ''' Saves the loaded fields as a new record by switching to add mode. validateDetail still
        ''' runs, and on success m_recommendationID holds the new ID, so the object then refers to
        ''' the copy.
        ''' </summary>
        Public Function SaveAsDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            m_editMode = EditModes.Add
            m_recommendationStatusID = 1 'because it is going back to draft
            m_uniqueRefLocal = Nothing   'because it is a new unique ID 
            m_updateVer = Nothing        'because it is new forced the database to create a new value

            Return updateDetail(transaction)

        End Function

        ''' <summary>
        ''' Shared, so no instance is needed. It uses its own DataUtil with no transaction, and a
        ''' failure is either shown in a message box or silently dropped when IgnoreError is True.
        ''' </summary>
        Public Shared Sub RecommendationToCurrent(ByVal RecommendationID As Integer, ByVal IgnoreError As Boolean)
            Dim oDataUtil As New DataUtil
            Dim isSuccess As Boolean

            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@RecommendationID", RecommendationID)

            isSuccess = oDataUtil.executeSP("sp_RecommendationToCurrent", params, Nothing)

            If Not isSuccess Then
                If Not IgnoreError Then
                    MsgBox("Error changing the status to Current Plan" & vbNewLine &
                            "Error: " & oDataUtil.lastError)
                End If
            End If
        End Sub

    End Class
End Namespace
