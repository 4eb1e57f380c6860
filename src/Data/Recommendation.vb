' Lists, loads, edits, copies, saves and deletes recommendation records for the explorer tree, and
' opens their detail forms. The constructors store the key the list is filtered by, and
' getListRows turns that key into a view name and a filter. The detail path is formDetail, then
' loadDetail, then addDetail or getDetail, and later updateDetail. The m_editMode that loadDetail,
' SaveAsDetail or mergeDetail leaves behind decides whether updateDetail runs the Add or the
' Update stored procedure. GetPaddockSections walks linked recommendations and lab tests
' recursively. It uses the caller's two ArrayLists as shared, sorted visited sets.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports SoilMate.Data.DataUtil
Imports SoilMate.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq
Imports System.Data.Linq

Namespace Data
   ''' <summary>
   ''' Explorer node for recommendation records. It also implements IGetPaddockSections, so a
   ''' paddock-section lookup can start from a recommendation and follow its base record, child
   ''' records, evaluations and group members.
   ''' </summary>
   Public Class Recommendation
      Inherits Explorer
      Implements IGetPaddockSections

      'declarations
      'Private things that can be gotten/set via public props 
      Private m_recommendationID As Integer
      ''' <summary>
      ''' Typed as Object because it holds either the column value read by getDetail or DBNull.Value
      ''' set by addDetail. The setter therefore compares with compareObject, and GetPaddockSections
      ''' tests TypeOf DBNull before following it.
      ''' </summary>
      Private m_recommendationGroupID As Object
      ''' <summary>
      ''' Same Object-or-DBNull convention as the group ID. GetPaddockSections follows this link to
      ''' the base record only when it is not DBNull.
      ''' </summary>
      Private m_baseRecommendationID As Object
      Private m_adviserID As Integer
      Private m_recommendationStatusID As Integer
      Private m_recommendationName As String
      Private m_evaluationComments As String
      Private m_recommendationComments As String
      Private m_implementationComments As String
      Private m_recommendationComments2 As String
      Private m_recommendationComments3 As String
      Private m_recommendationComments4 As String
      Private m_evaluationComments2 As String
      Private m_evaluationComments3 As String
      Private m_evaluationComments4 As String
      Private m_implementationComments2 As String
      Private m_implementationComments3 As String
      Private m_implementationComments4 As String
      ''' <summary>
      ''' Sent to the database only in Add mode, as parameter slot 20 of updateDetail. In Edit mode
      ''' that slot carries m_updateVer instead.
      ''' </summary>
      Private m_uniqueRefLocal As Guid
      ''' <summary>
      ''' Only version 2 passes validateDetail. formDetail sends version 1 records through the
      ''' upgrade dialog, and it refuses any other number.
      ''' </summary>
      Private m_recommendationVersion As Integer
      ''' <summary>
      ''' getListRows always filters on UpdatedRecommendationID IS NULL, so a record with this field
      ''' set never appears in the explorer list.
      ''' </summary>
      Private m_updatedRecommendationID As Object
      Private m_updateVer As Object

      ''' <summary>
      ''' Associated detail object. loadDetail resets it to Nothing, and getDetailAssociated fills
      ''' it only when the licence has ShowRALTEVIA, so callers must allow for Nothing.
      ''' </summary>
      Private WithEvents m_recommendationRALTEVIA As RecommendationRALTEVIA

      ''' <summary>
      ''' Chooses which view and filter getListRows uses and which columns defaultListColumns shows.
      ''' It is set only by the constructors and by KeyColumn.
      ''' </summary>
      Protected m_keyCol As KeyCols
      ''' <summary>
      ''' Used only by the two composite keys, SeasonYearID_FarmID and SeasonYearID_PaddockID. They
      ''' are filled only by the three-argument constructor.
      ''' </summary>
      Protected m_keyFarmID, m_keyPaddockID, m_keySeasonYearID As Long

      'sort defaults
      Protected m_sortColumn As String = "DateCreated"
      ''' <summary>
      ''' getListRows uses these unless m_sortColumn is empty, in which case it falls back to
      ''' DateCreated descending.
      ''' </summary>
      Protected m_sortSequence As SortSequences = SortSequences.Descending

      'Popup Menu Items
      Private WithEvents m_favouritesMenu As PopupMenuItem

      ''' <summary>
      ''' Set by mergeDetail so that updateDetail skips validateDetail. It is Private and nothing
      ''' here clears it, so it stays True for the rest of that object's life.
      ''' </summary>
      Private m_merge As Boolean = False

      ''' <summary>
      ''' For the single-ID keys, KeyColumn stores the member name as m_keyColumn, and getListRows
      ''' puts that name straight into the SQL filter. Those names must therefore match columns in
      ''' the list views.
      ''' </summary>
      Public Enum KeyCols
         None = 0
         SeasonYearID_FarmID
         SeasonYearID_PaddockID
         LabTestID
         RecommendationGroupID
         PaddockID
      End Enum

      ''' <summary>
      ''' Ref_RecommendationStatus.RecommendationStatusID values.
      ''' </summary>
      Public Enum RecommendationStatusIDs
         ''' <summary>
         ''' addDetail, mergeDetail and SaveAsDetail all write the literal 1, which is this value.
         ''' getCurrentCount counts status 2 instead.
         ''' </summary>
         Draft = 1
      End Enum

      'Public methods
      Public Sub New()
         ' Assigning Nothing to an enum gives its zero value, None. getListRows then takes its
         ' Case Else branch and filters only if m_keyColumn has been set.
         m_keyCol = Nothing
         InitialisePopupMenuItems()
      End Sub

      ''' <summary>
      ''' Single-key constructor. It goes through KeyColumn, so undefined values and
      ''' SeasonYearID_PaddockID throw before the menu is built.
      ''' </summary>
      Public Sub New(ByVal KeyCol As Recommendation.KeyCols, ByVal KeyID As Long)
         KeyColumn(KeyCol, KeyID)
         Call InitialisePopupMenuItems()
      End Sub

      ''' <summary>
      ''' Only the two composite keys are accepted here. For example, (SeasonYearID_FarmID, 3, 17)
      ''' stores season year 3 and farm 17, and getListRows then filters on both.
      ''' </summary>
      Public Sub New(ByVal KeyCol As Recommendation.KeyCols, ByVal KeyID As Long, ByVal KeyID2 As Long)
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
         ' m_keyCol is assigned only after the Select, so an invalid key throws before any key
         ' state changes. This path never sets m_keyColumn.
         m_keyCol = KeyCol
         Call InitialisePopupMenuItems()
      End Sub

      ''' <summary>
      ''' Enum.IsDefined rejects numeric values outside KeyCols, such as CType(99, KeyCols).
      ''' SeasonYearID_PaddockID is rejected because it needs two IDs, which only the three-argument
      ''' constructor accepts.
      ''' </summary>
      Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
         If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
            Throw New InvalidKeyColumnException(KeyCol)
         End If

         ' Store the keyCol
         Select Case KeyCol
            Case KeyCols.SeasonYearID_PaddockID
               Throw New InvalidKeyColumnException(KeyCol)

            Case Else
               m_keyCol = KeyCol
               ' The enum name becomes the filter column verbatim. For example, LabTestID with ID
               ' 42 later yields "AND LabTestID = 42" in getListRows.
               m_keyColumn = KeyCol.ToString
               m_keyID = KeyID

         End Select
      End Sub

      ''' <summary>
      ''' Replaces the default Add menu item. Favourites is always added; Move, Recommendation from
      ''' Recommendation and Make me Owner are added only for users without limited access.
      ''' </summary>
      Private Sub InitialisePopupMenuItems()
         Call RemoveDefaultAddMenuItem()
         Dim CurrentAssembly As Reflection.Assembly
         CurrentAssembly = Reflection.Assembly.GetExecutingAssembly

         m_favouritesMenu = New PopupMenuItem("Favourites", AddressOf Favourites_Click, False, False, False, False, g_iconFavourite, True, False, False, True)
         m_popupMenuItemCollection.Add(m_favouritesMenu)

         If Not g_currentUserLimitedAccess Then
            m_popupMenuItemCollection.Add(New PopupMenuItem("Move Recommendation", AddressOf moveRecommendation_Click, False, False, True, False, g_iconMove, False, False, False, True))
            m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from Recommendation...", AddressOf recommendationFromRecommendation_Click, False, False, True, False, g_iconRecommendation, False, False, False, True))
            m_popupMenuItemCollection.Add(New PopupMenuItem("Make me Owner", AddressOf ChangeOwner_Click, False, False, True, False, g_iconUser, False, False, False, True))
         End If
      End Sub

      ''' <summary>
      ''' Opens the adviser favourites dialog for the current adviser's recommendations and disposes
      ''' it once the modal dialog closes.
      ''' </summary>
      Private Sub Favourites_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
         With New frmAdviserFavourites(Me, New AdviserRecommendation(AdviserRecommendation.KeyCols.AdviserID, g_currentUserAdviserID))
            .ShowDialog()
            .Dispose()
         End With
      End Sub

      ''' <summary>
      ''' Copies the clicked recommendation through the wizard. The source must load and must be
      ''' version 2. On OK, the new record is opened in its detail form.
      ''' </summary>
      Sub recommendationFromRecommendation_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
         Dim rec As New Recommendation()
         If Not rec.loadDetail(EditModes.Edit, CLng(NodeID)) Then
            MsgBox("Unable to load Recommendation" & vbCrLf & "Error: " & rec.LastError, MsgBoxStyle.Exclamation)

         ElseIf rec.RecommendationVersion <> 2 Then
            MsgBox("The selected recommendation is from a previous version of SoilMate - please upgrade the recommendation to the latest version and try again", MsgBoxStyle.Information)

         Else
            Dim ans As DialogResult = DialogResult.Cancel
            Dim newRecommendationID As Long
            With New frmWizardRecommendationFromRecommendation(rec)
               .ShowDialog()
               ans = .DialogResult
               ' Read before Dispose, while the wizard instance is still usable.
               newRecommendationID = .newRecommendationID
               .Dispose()
            End With
            If ans = DialogResult.OK Then
               ' formDetail is called on rec, so rec itself is reloaded as the new record. It
               ' returns Nothing when loading fails, and CType of Nothing stays Nothing, hence the
               ' check before ShowForm.
               Dim form As frmDetailRecommendation = CType(rec.formDetail(EditModes.Edit, newRecommendationID), frmDetailRecommendation)
               If Not form Is Nothing Then Call ShowForm(form)
            End If
         End If
      End Sub

      Sub moveRecommendation_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
         ' A fresh Recommendation and the clicked node ID are handed to the move wizard. The third
         ' argument is passed as 0L.
         With New frmWizardRecommendationMove(New Recommendation, NodeID, 0L)
            .ShowDialog()
            .Dispose()
         End With
      End Sub

      ''' <summary>
      ''' Takes ownership of the clicked record by setting its AdviserID to the current adviser. It
      ''' goes through a LINQ to SQL data context rather than the stored procedures that
      ''' updateDetail uses, and it does not check who owned the record before.
      ''' </summary>
      Sub ChangeOwner_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
         Dim recommendationID As Integer = NodeID
         Dim db As New SoilMate_LinqDataContext(g_connectionString)

         ' FirstOrDefault yields Nothing when no row has that ID, which leads to the message
         ' below.
         Dim Recommendation As SoilMate.Linq.Recommendation _
            = db.Recommendations.Where(Function(r) r.RecommendationID = recommendationID).FirstOrDefault()
         If Recommendation Is Nothing Then
            MessageBox.Show("Unable to load Recommendation", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
         End If

         ' Only this change is tracked by the context, so SubmitChanges writes just the AdviserID
         ' column of that row.
         Recommendation.AdviserID = g_currentUserAdviserID

         Try
            db.SubmitChanges()
         Catch ex As Exception
            MessageBox.Show("Unable to update Recommendation" & vbCrLf & "Error: " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
         End Try
      End Sub

#Region "Properties"
      ''' <summary>
      ''' This is 0 until loadDetail or formDetail stores a node ID. After a successful Add,
      ''' updateDetail replaces it with the new ID from the output parameter.
      ''' </summary>
      Public Overrides ReadOnly Property ID() As Integer
         Get
            Return m_recommendationID
         End Get
      End Property

      ''' <summary>
      ''' Every setter in this region sets m_modified only when the value actually changes, so
      ''' assigning the current value again leaves the record unmodified. The Object and Guid
      ''' properties use compareObject instead of &lt;&gt;.
      ''' </summary>
      Property RecommendationGroupID() As Object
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

      Property AdviserID() As Integer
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

      Property RecommendationStatusID() As Integer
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

      Property BaseRecommendationID() As Object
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

      Property RecommendationName() As String
         Get
            Return m_recommendationName
         End Get

         Set(ByVal Value As String)
            ' With VB string comparison, Nothing and "" are equal. Setting "" on a name that is
            ' Nothing therefore does not mark the record modified.
            If m_recommendationName <> Value Then
               m_recommendationName = Value
               m_modified = True
            End If
         End Set
      End Property

      Property EvaluationComments() As String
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

      Property EvaluationComments2() As String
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

      Property EvaluationComments3() As String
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

      Property EvaluationComments4() As String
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

      Property RecommendationComments() As String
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

      Property RecommendationComments2() As String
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

      Property RecommendationComments3() As String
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

      Property RecommendationComments4() As String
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

      Property ImplementationComments() As String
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

      Property ImplementationComments2() As String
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

      Property ImplementationComments3() As String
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

      Property ImplementationComments4() As String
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

      Property UniqueRefLocal() As Guid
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

      Property RecommendationVersion() As Integer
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

      Property UpdatedRecommendationID() As Object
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
      ''' Nothing unless getDetailAssociated loaded it, which needs the ShowRALTEVIA licence option
      ''' and a successful Edit load.
      ''' </summary>
      ReadOnly Property RecommendationRALTEVIA() As RecommendationRALTEVIA
         Get
            Return m_recommendationRALTEVIA
         End Get
      End Property

      ''' <summary>
      ''' These read-only key properties expose what the constructors stored. The farm, paddock and
      ''' season-year values stay 0 unless the three-argument constructor was used.
      ''' </summary>
      ReadOnly Property KeyCol() As KeyCols
         Get
            Return m_keyCol
         End Get
      End Property

      ReadOnly Property KeyFarmID() As Long
         Get
            Return m_keyFarmID
         End Get
      End Property

      ReadOnly Property KeyPaddockID() As Long
         Get
            Return m_keyPaddockID
         End Get
      End Property

      ReadOnly Property KeySeasonYearID() As Long
         Get
            Return m_keySeasonYearID
         End Get
      End Property
#End Region

      ' Return a detail form
      Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
         ' Store the edit mode
         m_editMode = editMode

         ' Store the ID
         m_recommendationID = CInt(nodeID)

         ' Only Edit mode produces a form. Add or any other mode returns Nothing with m_lastError
         ' set.
         Select Case m_editMode
            Case EditModes.Edit
               ' Load the current record
               If loadDetail(editMode, nodeID) Then
                  ' Return a form appropriate for this version of Recommendation
                  Select Case m_recommendationVersion
                     ' Current version: the detail form is built directly on this loaded instance.
                     Case 2
                        Return New frmDetailRecommendation(Me)

                     ' Version 1 opens the upgrade dialog first. The form is returned only if that
                     ' dialog ends with OK; otherwise loadVersion1 records "Cancel by user" and
                     ' Nothing falls through to the end.
                     Case 1
                        If loadVersion1() Then Return New frmDetailRecommendation(Me)

                     ' For example, a stored version of 3 or 0 gives "Unsupported Recommendation
                     ' version (3)" and no form.
                     Case Else
                        m_lastError = "Unsupported Recommendation version (" & m_recommendationVersion & ")"
                        Return Nothing
                  End Select
               End If

            Case Else
               m_lastError = "Undefined edit mode: " & m_editMode.ToString
               Return Nothing
         End Select

         ' Reached when loadDetail failed or version 1 was cancelled. m_lastError already holds
         ' the reason.
         Return Nothing
      End Function

      ''' <summary>
      ''' Stores the edit mode that updateDetail later uses to choose Add or Update. It clears the
      ''' associated detail first, so a failed load cannot keep the previous record's data.
      ''' </summary>
      Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
         ' Store the edit mode
         m_editMode = editMode

         ' Store the ID
         m_recommendationID = CInt(nodeID)

         ' Reset the current detail
         m_recommendationRALTEVIA = Nothing
         Select Case m_editMode
            Case EditModes.Add
               Return addDetail()
            Case EditModes.Edit
               Return getDetail()
         End Select
         ' Reached for any mode other than Add or Edit. The mode name goes into the message.
         m_lastError = "Undefined edit mode: " & m_editMode.ToString
         Return False
      End Function

      ''' <summary>
      ''' Defaults for a new record. Nullable links get DBNull.Value, which intToNull and the TypeOf
      ''' DBNull checks expect. Version becomes 0, so validateDetail rejects the record until the
      ''' caller sets version 2.
      ''' </summary>
      Private Function addDetail() As Boolean
         ' Add a new RecommendationCL object, setting default values where necessary
         m_recommendationGroupID = System.DBNull.Value
         m_adviserID = 0
         m_recommendationStatusID = 1
         m_baseRecommendationID = System.DBNull.Value
         m_recommendationName = ""
         m_evaluationComments = Nothing
         m_recommendationComments = Nothing
         m_implementationComments = Nothing
         ' Nothing for a Guid is Guid.Empty, which updateDetail passes through guidToNull in Add
         ' mode.
         m_uniqueRefLocal = Nothing
         m_dateCreated = Nothing
         m_dateModified = Nothing
         m_updateVer = Nothing
         m_recommendationVersion = Nothing
         m_updatedRecommendationID = System.DBNull.Value

         ' Mark the record as not modified
         m_modified = False

         Return True
      End Function

      ''' <summary>
      ''' Needs exactly one row for the ID. Zero or several rows fail with the count in the message,
      ''' and a failed query copies DataUtil's lastError.
      ''' </summary>
      Private Function getDetail() As Boolean
         Dim dTable As DataTable = m_dataUtil.getData(Recommendation_TABLE, Recommendation_COL_ID, m_recommendationID)

         If dTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
         End If

         Select Case dTable.Rows.Count
            Case 1
               With dTable.Rows(0)
                  Try
                     m_recommendationGroupID = .Item(Recommendation_COL_RECOMMENDATIONGROUPID)
                     ' Row values are assigned with implicit conversion. A DBNull in a
                     ' non-nullable field such as AdviserID throws here and is reported by the
                     ' Catch as an invalid column.
                     m_adviserID = .Item(Recommendation_COL_ADVISERID)
                     m_recommendationStatusID = .Item(Recommendation_COL_RECOMMENDATIONSTATUSID)
                     m_baseRecommendationID = .Item(Recommendation_COL_BASERECOMMENDATIONID)
                     m_recommendationName = .Item(Recommendation_COL_RECOMMENDATIONNAME)
                     ' Comment columns go through convNullToNothing, while the ID links above keep
                     ' DBNull as it is.
                     m_evaluationComments = DataUtil.convNullToNothing(.Item(Recommendation_COL_EVALUATIONCOMMENTS))
                     m_recommendationComments = DataUtil.convNullToNothing(.Item(Recommendation_COL_RECOMMENDATIONCOMMENTS))
                     m_implementationComments = DataUtil.convNullToNothing(.Item(Recommendation_COL_IMPLEMENTATIONCOMMENTS))
                     m_recommendationComments2 = DataUtil.convNullToNothing(.Item(Recommendation_COL_RECOMMENDATIONCOMMENTS2))
                     m_recommendationComments3 = DataUtil.convNullToNothing(.Item(Recommendation_COL_RECOMMENDATIONCOMMENTS3))
                     m_recommendationComments4 = DataUtil.convNullToNothing(.Item(Recommendation_COL_RECOMMENDATIONCOMMENTS4))
                     m_evaluationComments2 = DataUtil.convNullToNothing(.Item(Recommendation_COL_EVALUATIONCOMMENTS2))
                     m_evaluationComments3 = DataUtil.convNullToNothing(.Item(Recommendation_COL_EVALUATIONCOMMENTS3))
                     m_evaluationComments4 = DataUtil.convNullToNothing(.Item(Recommendation_COL_EVALUATIONCOMMENTS4))
                     m_implementationComments2 = DataUtil.convNullToNothing(.Item(Recommendation_COL_IMPLEMENTATIONCOMMENTS2))
                     m_implementationComments3 = DataUtil.convNullToNothing(.Item(Recommendation_COL_IMPLEMENTATIONCOMMENTS3))
                     m_implementationComments4 = DataUtil.convNullToNothing(.Item(Recommendation_COL_IMPLEMENTATIONCOMMENTS4))
                     m_uniqueRefLocal = .Item(Recommendation_COL_UNIQUEREFLOCAL)
                     m_dateCreated = .Item(Recommendation_COL_DATECREATED)
                     m_dateModified = .Item(Recommendation_COL_DATEMODIFIED)
                     m_updateVer = .Item(Recommendation_COL_UPDATEVER)
                     m_recommendationVersion = .Item(Recommendation_COL_RECOMMENDATIONVERSION)
                     m_updatedRecommendationID = .Item(Recommendation_COL_UPDATEDRECOMMENDATIONID)

                     ' Mark the record as not modified
                     m_modified = False

                     ' A failure loading the associated detail fails the whole load, even though
                     ' the fields above are already filled.
                     If Not getDetailAssociated() Then
                        Return False
                     End If

                     Return True

                  Catch e As Exception
                     m_lastError = "Invalid column - " & e.Message
                     Return False

                  End Try
               End With

            Case Else
               m_lastError = "Unexpected number of records returned " & dTable.Rows.Count
               Return False

         End Select
      End Function

      ''' <summary>
      ''' Saves with "sp_&lt;table&gt;_Add" or "sp_&lt;table&gt;_Update", depending on the mode left
      ''' by loadDetail, SaveAsDetail or mergeDetail. Exactly 21 parameters are always sent, and
      ''' only slots 0 and 20 change meaning with the mode.
      ''' </summary>
      Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
         ' Update me on the database
         Dim storedProcName As String
         Select Case m_editMode
            Case EditModes.Add
               storedProcName = "sp_" & Recommendation_TABLE & "_Add"

            Case EditModes.Edit
               storedProcName = "sp_" & Recommendation_TABLE & "_Update"

            Case Else
               m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
               Return False
         End Select

         ' Merged records skip name and version validation entirely.
         If Not m_merge Then
            ' Validate the record
            If Not validateDetail() Then
               Return False
            End If
         End If

         ' Add sql parameters from DBColumns. Ensure that number of parameters are equal to the number of columns in the table
         Dim myParameters(20) As SqlParameter
         Dim p As SqlParameter = Nothing

         Select Case m_editMode
            Case EditModes.Add
               ' Add an output parameter for the ID only
               p = AddNewSQLParameter("@" & Recommendation_COL_ID, SqlDbType.Int, ParameterDirection.Output)

            Case EditModes.Edit
               ' Add the current ID value
               p = AddNewSQLParameter("@" & Recommendation_COL_ID, m_recommendationID, SqlDbType.Int)
         End Select

         ' Slot 0 is kept in p so that, after an Add, the new ID can be read back from the output
         ' parameter.
         myParameters(0) = p

         ' Nullable integer links go through intToNull and comment strings through stringToNull
         ' before being sent.
         myParameters(1) = AddNewSQLParameter("@" & Recommendation_COL_RECOMMENDATIONGROUPID, DataUtil.intToNull(m_recommendationGroupID), SqlDbType.Int)
         myParameters(2) = AddNewSQLParameter("@" & Recommendation_COL_ADVISERID, m_adviserID, SqlDbType.Int)
         myParameters(3) = AddNewSQLParameter("@" & Recommendation_COL_RECOMMENDATIONSTATUSID, m_recommendationStatusID, SqlDbType.Int)
         ' Reads through the property, which returns the same field as the other slots use.
         myParameters(4) = AddNewSQLParameter("@" & Recommendation_COL_BASERECOMMENDATIONID, intToNull(Me.BaseRecommendationID), SqlDbType.Int)
         ' The name parameter is declared as VarChar with size 100.
         myParameters(5) = AddNewSQLParameter("@" & Recommendation_COL_RECOMMENDATIONNAME, m_recommendationName, SqlDbType.VarChar, 100)
         myParameters(6) = AddNewSQLParameter("@" & Recommendation_COL_EVALUATIONCOMMENTS, DataUtil.stringToNull(m_evaluationComments), SqlDbType.VarChar)
         myParameters(7) = AddNewSQLParameter("@" & Recommendation_COL_RECOMMENDATIONCOMMENTS, DataUtil.stringToNull(m_recommendationComments), SqlDbType.VarChar)
         myParameters(8) = AddNewSQLParameter("@" & Recommendation_COL_IMPLEMENTATIONCOMMENTS, DataUtil.stringToNull(m_implementationComments), SqlDbType.VarChar)
         myParameters(9) = AddNewSQLParameter("@" & Recommendation_COL_EVALUATIONCOMMENTS2, DataUtil.stringToNull(m_evaluationComments2), SqlDbType.VarChar)
         myParameters(10) = AddNewSQLParameter("@" & Recommendation_COL_RECOMMENDATIONCOMMENTS2, DataUtil.stringToNull(m_recommendationComments2), SqlDbType.VarChar)
         myParameters(11) = AddNewSQLParameter("@" & Recommendation_COL_IMPLEMENTATIONCOMMENTS2, DataUtil.stringToNull(m_implementationComments2), SqlDbType.VarChar)
         myParameters(12) = AddNewSQLParameter("@" & Recommendation_COL_EVALUATIONCOMMENTS3, DataUtil.stringToNull(m_evaluationComments3), SqlDbType.VarChar)
         myParameters(13) = AddNewSQLParameter("@" & Recommendation_COL_RECOMMENDATIONCOMMENTS3, DataUtil.stringToNull(m_recommendationComments3), SqlDbType.VarChar)
         myParameters(14) = AddNewSQLParameter("@" & Recommendation_COL_IMPLEMENTATIONCOMMENTS3, DataUtil.stringToNull(m_implementationComments3), SqlDbType.VarChar)
         myParameters(15) = AddNewSQLParameter("@" & Recommendation_COL_EVALUATIONCOMMENTS4, DataUtil.stringToNull(m_evaluationComments4), SqlDbType.VarChar)
         myParameters(16) = AddNewSQLParameter("@" & Recommendation_COL_RECOMMENDATIONCOMMENTS4, DataUtil.stringToNull(m_recommendationComments4), SqlDbType.VarChar)
         myParameters(17) = AddNewSQLParameter("@" & Recommendation_COL_IMPLEMENTATIONCOMMENTS4, DataUtil.stringToNull(m_implementationComments4), SqlDbType.VarChar)
         myParameters(18) = AddNewSQLParameter("@" & Recommendation_COL_RECOMMENDATIONVERSION, m_recommendationVersion, SqlDbType.Int)
         myParameters(19) = AddNewSQLParameter("@" & Recommendation_COL_UPDATEDRECOMMENDATIONID, DataUtil.intToNull(m_updatedRecommendationID), SqlDbType.Int)
         ' Add sends the local GUID in slot 20, while Edit sends the timestamp read by getDetail.
         ' Both procedures therefore receive the same number of parameters.
         Select Case m_editMode
            Case EditModes.Add
               myParameters(20) = AddNewSQLParameter("@" & Recommendation_COL_UNIQUEREFLOCAL, guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)

            Case EditModes.Edit
               myParameters(20) = AddNewSQLParameter("@" & Recommendation_COL_UPDATEVER, m_updateVer, SqlDbType.Timestamp)
         End Select

         Try
            ' Apply the update/insert
            If m_dataUtil.executeSP(storedProcName, myParameters, transaction) Then
               ' get the recommendationID from @RecommendationID
               Select Case m_editMode
                  Case EditModes.Add
                     ' Only Add reads the output ID. m_editMode is not changed here.
                     m_recommendationID = p.Value
               End Select

               Return True
            Else
               m_lastError = m_dataUtil.lastError
               Return False
            End If
         Catch ex As Exception
            ' Exceptions from executeSP or from reading p.Value are turned into a False result
            ' with the message, like the executeSP failure above.
            m_lastError = ex.Message
            Return False
         End Try
      End Function

      Private Function validateDetail() As Boolean
         ' Check database integrity, ie mandatory fields
         If (m_recommendationName & "") = "" Then
            m_lastError = "Recommendation Name must not be blank"
            Return False
         End If

         ' Only version 2 may be saved, so a record loaded at version 1 must go through the
         ' upgrade path in formDetail first.
         If m_recommendationVersion <> 2 Then
            m_lastError = "Invalid Recommendation Version"
            Return False
         End If

         Return True
      End Function

      ''' <summary>
      ''' Works in two passes. Every ID is checked for ownership before any is deleted, so one
      ''' foreign record blocks the whole batch. A delete failure part way leaves the earlier
      ''' deletions to the caller's transaction. An empty list still returns True after the deletion
      ''' notice.
      ''' </summary>
      Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
         ' Perform any validation checks
         For Each ID As Integer In IDCollection
            If Not validateDeleteDetail(ID) Then
               Return False
            End If
         Next

         For Each ID As Integer In IDCollection
            ' Apply the update/insert
            If Not deleteDetailMerge(ID, transaction) Then
               Return False
            End If
         Next

         ' Runs only after every delete succeeded, and it is given the full ID list.
         DataUtil.sendDeletionToCornerPost("Recommendation", IDCollection)

         Return True
      End Function

      ''' <summary>
      ''' Deletes one ID with no ownership check of its own. deleteDetail calls it only after
      ''' validateDeleteDetail has passed for every ID.
      ''' </summary>
      Public Function deleteDetailMerge(ByVal ID As Integer, Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
         ' Setup the parameters, these are restricted to the keys
         ' Sqlserver takes care of cascaded deletes
         Dim parameters(0) As SqlParameter
         parameters(0) = New SqlParameter("@" & Recommendation_COL_ID, ID)

         Dim ok As Boolean = m_dataUtil.executeSP("sp_" & Recommendation_TABLE & "_Delete", parameters, transaction)
         If Not ok Then
            m_lastError = m_dataUtil.lastError
            Return False
         End If

         Return True
      End Function

      ''' <summary>
      ''' Loads the record into a separate instance, so this object's fields are untouched. The
      ''' delete is allowed only when the record's AdviserID equals the current user's adviser ID.
      ''' </summary>
      Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
         m_lastError = ""

         Dim obj As New Recommendation
         If Not obj.loadDetail(EditModes.Edit, ID) Then
            m_lastError = "Error loading " & Recommendation_TABLE & "." & vbCrLf & _
               "Error: " & obj.LastError
            Return False
         End If

         If obj.AdviserID <> g_currentUserAdviserID Then
            m_lastError = "Recommendation does not belong to the current adviser - unable to delete"
            Return False
         End If

         Return True
      End Function

      Public Overrides ReadOnly Property NodeName() As String
         Get
            Return Recommendation_TABLE
         End Get
      End Property

      Public Overrides ReadOnly Property NodeKeyName() As String
         Get
            Return Recommendation_COL_ID
         End Get
      End Property

      ''' <summary>
      ''' Under each recommendation, Lab Test Results is always added, and History is added only
      ''' when the licence has ShowSMEA.
      ''' </summary>
      Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
         ' Return the childnode
         Dim recommendationFolder As New Folder("RecommendationID", nodeID)

         With recommendationFolder
            .addNode("Lab Test Results", New RecommendationLabTest(nodeID))
            If g_currentUserLicenceDetail.ShowSMEA Then .addNode("History", New RecommendationHistory(nodeID))
         End With

         Return recommendationFolder
      End Function

      Public Overrides Function getColumnID() As String
         Return Me.NodeKeyName
      End Function

      Public Overrides Function getColumnName() As String
         Return Recommendation_COL_RECOMMENDATIONNAME
      End Function

      ''' <summary>
      ''' Builds the list columns for the current key. A season-and-paddock list leaves out the
      ''' organisation, farm and paddock columns. With no single-key column, organisation and farm
      ''' are added; otherwise only paddock is added.
      ''' </summary>
      Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
         Dim myColumns As New ExplorerListColumnCollection
         With myColumns
            .Add(Recommendation_COL_RECOMMENDATIONNAME, "Name", 150, FilterColumnTypes.Text)
            .Add("RecommendationStatus", "Status", 80, FilterColumnTypes.Text)
            If m_keyCol <> KeyCols.SeasonYearID_PaddockID Then
               ' The three-argument constructor never calls KeyColumn, so m_keyColumn is not set
               ' by that path.
               If m_keyColumn = "" Then
                  .Add(Organisation_COL_ORGANISATIONNAME, "Organisation", 120, FilterColumnTypes.Text)
                  .Add(Farm_COL_FARMNAME, "Farm", 120, FilterColumnTypes.Text)
               End If
               .Add(Paddock_COL_PADDOCKNAME, "Paddock", 120, FilterColumnTypes.Text)
            End If
            .Add(Adviser_TABLE, 60, FilterColumnTypes.Text)
            .Add(Recommendation_COL_RECOMMENDATIONVERSION, "Version", 50, FilterColumnTypes.Number)
            .Add(Recommendation_COL_DATECREATED, "Created", 100, FilterColumnTypes.DateTime)
            .Add(Recommendation_COL_DATEMODIFIED, "Modified", 100, FilterColumnTypes.DateTime)
         End With

         Return myColumns
      End Function

      Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
         Return defaultListColumns()
      End Function

      Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

      End Sub

      ''' <summary>
      ''' The filter always starts by excluding superseded records. For example, KeyCols.LabTestID
      ''' with ID 42 queries vw_&lt;table&gt;_List_LabTest with "UpdatedRecommendationID IS NULL
      ''' AND LabTestID = 42". LabTestID and PaddockID use that view; every other key uses
      ''' vw_&lt;table&gt;_List.
      ''' </summary>
      Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
         Dim tableName As String = ""
         Dim filter As String = "UpdatedRecommendationID IS NULL "

         Select Case m_keyCol
            Case KeyCols.SeasonYearID_FarmID
               tableName = "vw_" & Recommendation_TABLE & "_List"
               ' The farm branch joins "AND" straight onto the trailing space of the base filter;
               ' the other branches add their own leading space.
               filter = filter & "AND " & Season_COL_SEASONYEARID & " = " & m_keySeasonYearID & _
                   " AND " & Farm_COL_FARMID & " = " & m_keyFarmID

            Case KeyCols.SeasonYearID_PaddockID
               tableName = "vw_" & Recommendation_TABLE & "_List"
               filter = filter & " AND " & Season_COL_SEASONYEARID & " = " & m_keySeasonYearID & _
                  " AND " & Paddock_COL_PADDOCKID & " = " & m_keyPaddockID

            Case KeyCols.LabTestID, KeyCols.PaddockID
               tableName = "vw_" & Recommendation_TABLE & "_List_LabTest"
               If m_keyColumn <> "" Then filter = filter & " AND " & m_keyColumn & " = " & m_keyID

            Case Else
               tableName = "vw_" & Recommendation_TABLE & "_List"
               If m_keyColumn <> "" Then filter = filter & " AND " & m_keyColumn & " = " & m_keyID
         End Select

         Dim sortSeq As Integer
         ' An empty sort column is replaced permanently with DateCreated, and that call sorts
         ' descending regardless of m_sortSequence.
         If m_sortColumn = "" Then
            m_sortColumn = Recommendation_COL_DATECREATED
            sortSeq = SortSequences.Descending
         Else
            sortSeq = m_sortSequence
         End If

         Dim dTable As DataTable = m_dataUtil.getData(tableName, "*", filter, m_sortColumn, sortSeq, True)

         ' A failed query returns Nothing with m_lastError copied, so callers must check for
         ' Nothing.
         If dTable Is Nothing Then m_lastError = m_dataUtil.lastError
         Return dTable
      End Function

      Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

      End Sub

      ''' <summary>
      ''' Fills this object from a merge document and the IDs passed in, forces status 1, then saves
      ''' at once. m_merge makes updateDetail skip validation. The stored editMode decides whether
      ''' the record is inserted or updated.
      ''' </summary>
      Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal Recommendation As MergeDocumentRecommendation, _
                                  ByVal AdviserID As Long, ByVal RecommendationGroupID As Long, ByVal BaseRecommendationID As Long) As Boolean
         m_merge = True
         m_editMode = editMode
         m_recommendationID = CInt(nodeID)
         ' The passed group ID is combined through MergeValue with the document's
         ' RecommendationGroupIDSpecified flag; the base and updated IDs below are handled the
         ' same way.
         m_recommendationGroupID = MergeValue(RecommendationGroupID, Recommendation.RecommendationGroupIDSpecified)
         m_adviserID = CInt(AdviserID)
         m_recommendationStatusID = 1
         m_baseRecommendationID = MergeValue(BaseRecommendationID, Recommendation.BaseRecommendationIDSpecified)
         m_recommendationName = Recommendation.RecommendationName
         m_evaluationComments = Recommendation.EvaluationComments
         m_recommendationComments = Recommendation.RecommendationComments
         m_implementationComments = Recommendation.ImplementationComments
         m_recommendationVersion = Recommendation.RecommendationVersion
         ' New Guid(String) throws on a missing or badly formed string. This line is outside any
         ' Try, so the exception reaches the caller before any save happens.
         m_uniqueRefLocal = New Guid(Recommendation.UniqueRefLocal)
         m_updatedRecommendationID = MergeValue(Recommendation.UpdatedRecommendationID, Recommendation.UpdatedRecommendationIDSpecified)

         Return updateDetail(Nothing)
      End Function

      ''' <summary>
      ''' Runs only with the ShowRALTEVIA licence option. It tries to load the existing associated
      ''' row first and falls back to a blank Add-mode object, so it fails only when both loads
      ''' fail.
      ''' </summary>
      Private Function getDetailAssociated() As Boolean
         ' Get the associated Recommendation detail
         If g_currentUserLicenceDetail.ShowRALTEVIA Then
            Dim Recommendation As New RecommendationRALTEVIA
            If Not Recommendation.loadDetail(EditModes.Edit, m_recommendationID) Then
               If Not Recommendation.loadDetail(EditModes.Add, m_recommendationID) Then
                  Return False
               End If
            End If
            m_recommendationRALTEVIA = Recommendation
         End If
         Return True
      End Function

      Public Function getLastUsed() As DataTable
         Dim dTable As DataTable

         ' Reads the last-used view, newest DateModified first, and copies the error on failure.
         dTable = m_dataUtil.getData("vw_" & Recommendation_TABLE & "_List_LastUsed", "", 0L, Recommendation_COL_DATEMODIFIED, SortSequences.Descending)

         If dTable Is Nothing Then m_lastError = m_dataUtil.lastError
         Return dTable
      End Function

      ''' <summary>
      ''' The upgrade dialog works on this instance. Only OK counts as success.
      ''' </summary>
      Private Function loadVersion1() As Boolean
         Dim f As New frmDetailRecommendationUpgradeV1(Me)
         Dim ans As DialogResult = f.ShowDialog()
         f.Dispose()
         If ans = DialogResult.OK Then Return True

         m_lastError = "Cancel by user"
         Return False

      End Function

      ''' <summary>
      ''' Returns -1 on any failure. Otherwise it counts other recommendations with status 2 that
      ''' share this record's paddock, season year and farm. For example, record 10 on paddock 5
      ''' with two other status-2 records on paddock 5 in the same season year and farm returns 2.
      ''' </summary>
      Public Function getCurrentCount() As Integer
         ' How many current recommendations does this have 
         Dim dt As DataTable = m_dataUtil.getData("vw_Recommendation_list", "RecommendationID", m_recommendationID, "", SortSequences.Ascending)
         ' The first query must return exactly one row, which supplies the season year and farm
         ' used below.
         If dt Is Nothing OrElse dt.Rows.Count <> 1 Then Return -1

         Dim seasonYearID As Object = dt.Rows(0)("SeasonYearID")
         Dim farmID As Object = dt.Rows(0)("FarmID")

         Dim sql As String
         sql = "SELECT COUNT(*) AS row_count"
         ' vbTab serves as the separator between SQL clauses, so the statement still parses as
         ' written.
         sql = sql & vbTab & "FROM vw_Recommendation_List"
         sql = sql & vbTab & "WHERE PaddockID IN (SELECT PaddockID FROM vw_Recommendation_List WHERE RecommendationID = " & m_recommendationID & ")"
         sql = sql & vbTab & "AND RecommendationID <> " & m_recommendationID
         sql = sql & " AND SeasonYearID = " & seasonYearID & " AND FarmID = " & farmID
         sql = sql & vbTab & "AND RecommendationStatusID = " & 2

         dt = m_dataUtil.getData(sql)
         If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            m_lastError = m_dataUtil.lastError
            Return -1
         End If

         Dim rec As DataRow = dt.Rows(0)
         ' The count comes back as Object and is converted implicitly to the Integer return type.
         Return rec("row_count")

      End Function

      Public Function GetFarmID(ByVal ID As Long) As Long Implements IGetPaddockSections.GetFarmID
         ' Setup the parameters
         Dim parameters(1) As SqlParameter

         parameters(0) = New SqlParameter("@RecommendationID", ID)

         parameters(1) = New SqlParameter("@FarmID", 0)
         parameters(1).Direction = ParameterDirection.Output

         ' Call the stored proc
         Dim ok As Boolean = m_dataUtil.executeSP("sp_GetFarmFromRecommendation", parameters, Nothing)
         If Not ok Then
            m_lastError = m_dataUtil.lastError
            Return 0
         End If

         ' The output value is converted implicitly to Long.
         Return parameters(1).Value
      End Function

      ''' <summary>
      ''' Recursively collects paddock section IDs reachable from this record. LabTests and
      ''' Recommendations are shared visited sets that are kept sorted for BinarySearch with
      ''' LongComparer. An ID is added before recursing into it, so a path leading back to a visited
      ''' record stops there. Results from recursive calls are appended with AddRange and re-sorted;
      ''' only the evaluation branch checks for an existing entry.
      ''' </summary>
      Public Function GetPaddockSections(ByVal LabTests As System.Collections.ArrayList, ByVal Recommendations As System.Collections.ArrayList) As System.Collections.ArrayList Implements IGetPaddockSections.GetPaddockSections
         Dim PaddockSectionIDs As New ArrayList

         ' Marks this record as visited, so a child or group member that links back here does not
         ' recurse into it again.
         If Recommendations.BinarySearch(m_recommendationID, New LongComparer) < 0 Then
            Recommendations.Add(m_recommendationID)
            Recommendations.Sort(New LongComparer)
         End If

         ' The base record is followed only if it is set and not yet visited. It is loaded into a
         ' new instance, and that instance's sections are merged in.
         If Not TypeOf (m_baseRecommendationID) Is System.DBNull AndAlso _
            Recommendations.BinarySearch(m_baseRecommendationID, New LongComparer) < 0 Then
            Recommendations.Add(m_baseRecommendationID)
            Recommendations.Sort(New LongComparer)
            With New Recommendation
               .loadDetail(EditModes.Edit, m_baseRecommendationID)
               PaddockSectionIDs.AddRange(.GetPaddockSections(LabTests, Recommendations))
               PaddockSectionIDs.Sort(New LongComparer)
            End With
         End If

         'Add any children
         Dim table As DataTable = m_dataUtil.getData("Recommendation", "BaseRecommendationID", m_recommendationID)
         Dim dr As DataRow
         ' Children are records whose BaseRecommendationID points at this one. Each unvisited
         ' child is loaded and searched recursively.
         For Each dr In table.Rows
            If Recommendations.BinarySearch(dr("RecommendationID"), New LongComparer) < 0 Then
               Recommendations.Add(dr("RecommendationID"))
               Recommendations.Sort(New LongComparer)
               With New Recommendation
                  .loadDetail(EditModes.Edit, dr("RecommendationID"))
                  PaddockSectionIDs.AddRange(.GetPaddockSections(LabTests, Recommendations))
                  PaddockSectionIDs.Sort(New LongComparer)
               End With
            End If
         Next

         'Add any evaluations
         table = m_dataUtil.getData("vw_RecommendationEvaluation_List", "RecommendationID", m_recommendationID)
         ' An evaluation with a section ID adds that ID once. One without a section but with a lab
         ' test recurses into the lab test, using the RALTEVIA result source, if that test was not
         ' visited yet.
         For Each dr In table.Rows
            Dim PaddockSectionID As Object = dr("PaddockSectionID")
            Dim LabTestID As Object = dr("LabTestID")

            If TypeOf (PaddockSectionID) Is System.DBNull Then
               If Not TypeOf (LabTestID) Is System.DBNull AndAlso LabTests.BinarySearch(LabTestID, New LongComparer) < 0 Then
                  LabTests.Add(LabTestID)
                  LabTests.Sort(New LongComparer)
                  With New LabTest(LabTest.ResultSources.RALTEVIA)
                     .loadDetail(EditModes.Edit, LabTestID)
                     PaddockSectionIDs.AddRange(.GetPaddockSections(LabTests, Recommendations))
                     PaddockSectionIDs.Sort(New LongComparer)
                  End With
               End If

            ElseIf PaddockSectionIDs.BinarySearch(PaddockSectionID, New LongComparer) < 0 Then
               PaddockSectionIDs.Add(PaddockSectionID)
               PaddockSectionIDs.Sort(New LongComparer)
            End If
         Next

         'Add any relating to RecommendationGroup
         If Not TypeOf (m_recommendationGroupID) Is System.DBNull Then
            With New Recommendation(KeyCols.RecommendationGroupID, m_recommendationGroupID)
               For Each dr In .getListRows(Nothing).Rows
                  If Recommendations.BinarySearch(dr("RecommendationID"), New LongComparer) < 0 Then
                     Recommendations.Add(dr("RecommendationID"))
                     Recommendations.Sort(New LongComparer)
                     With New Recommendation
                        .loadDetail(EditModes.Edit, dr("RecommendationID"))
                        PaddockSectionIDs.AddRange(.GetPaddockSections(LabTests, Recommendations))
                        PaddockSectionIDs.Sort(New LongComparer)
                     End With
                  End If
               Next
            End With
         End If

         Return PaddockSectionIDs
      End Function

      ''' <summary>
      ''' Passes the caller's transaction through to selectData together with this record's ID.
      ''' </summary>
      Public Function getRecommendationEvaluations(ByVal transaction As SqlTransaction) As DataTable
         ' Return evaluations associated with this RecommendationCL
         Dim query As String
         query = "SELECT * FROM vw_RecommendationEvaluation_List WHERE RecommendationID=" & m_recommendationID
         Return m_dataUtil.selectData(query, transaction)
      End Function

      ''' <summary>
      ''' Builds a filter for batch reports, always limited to version 2 or later. Each optional
      ''' argument adds a condition only when it is not Nothing. For example, ColumnName "FarmID"
      ''' with ID 7 and SeasonID and GrowingYear both Nothing gives "RecommendationVersion &gt;= 2
      ''' AND FarmID = 7". Sorting is always ascending on m_sortColumn.
      ''' </summary>
      Public Function getListRowsBatchRecommendation(ByVal ColumnName As String, ByVal ColumnID As Long, ByVal SeasonID As Object, _
                                                     ByVal GrowingYear As Object, ByVal ReportType As SoilMate.Recommendation.ReportTypes) As DataTable

         Dim filter As String = "RecommendationVersion >= 2"
         If Not ColumnName Is Nothing Then filter = filter & " AND " & ColumnName & " = " & ColumnID
         If Not SeasonID Is Nothing Then filter = filter & " AND " & Season_COL_SEASONID & " = " & SeasonID
         If Not GrowingYear Is Nothing Then filter = filter & " AND " & Season_COL_GROWINGYEAR & " = " & GrowingYear

         Select Case ReportType
            ' for the short report make sure there is only one recommendation for this search OR
            ' if the only findings are from the Plant Tissue guidleines
            Case SoilMate.Recommendation.ReportTypes.Short
               filter = filter & " AND (SELECT COUNT(*) FROM RecommendationEvaluation WHERE RecommendationEvaluation.RecommendationID = vw_Recommendation_List.RecommendationID) = 1"

            ' HortiPlantTissue requires exactly one evaluation in total, and exactly one
            ' evaluation whose crop has CropTypeID 5 or 11. Together these mean the single
            ' evaluation is of one of those crop types.
            Case SoilMate.Recommendation.ReportTypes.HortiPlantTissue
               filter = filter & " AND (SELECT COUNT(*) FROM RecommendationEvaluation WHERE RecommendationEvaluation.RecommendationID = vw_Recommendation_List.RecommendationID) = 1"
               filter = filter & " AND (SELECT COUNT(*) FROM RecommendationEvaluation"
               filter = filter & " INNER JOIN Evaluation ON RecommendationEvaluation.EvaluationID = Evaluation.EvaluationID"
               filter = filter & " INNER JOIN Ref_Crop ON RecommendationEvaluation.CropID = Ref_Crop.CropID"
               filter = filter & " WHERE RecommendationEvaluation.RecommendationID = vw_Recommendation_List.RecommendationID"
               filter = filter & " AND Ref_Crop.CropTypeID in (" & "5" & "," & "11" & "))" & _
                   "  = 1"
         End Select

         Dim dTable As DataTable = m_dataUtil.getData("vw_Recommendation_List", "*", filter, m_sortColumn, SortSequences.Ascending, True)

         If dTable Is Nothing Then m_lastError = m_dataUtil.lastError
         Return dTable

      End Function

      ''' <summary>
      ''' Turns this object into a new Draft copy. The local GUID and timestamp are cleared, and
      ''' updateDetail is run in Add mode. On success m_recommendationID holds the copy's ID, so the
      ''' object now stands for the copy, and the associated detail is not saved here.
      ''' </summary>
      Public Function SaveAsDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
         ' Save as and make a copy of myself
         m_editMode = EditModes.Add
         m_recommendationStatusID = 1
         m_uniqueRefLocal = Nothing
         m_updateVer = Nothing

         Return updateDetail(transaction)
      End Function

      ''' <summary>
      ''' Shared helper with its own DataUtil that runs sp_RecommendationToCurrent for one ID. On
      ''' failure it shows a message unless IgnoreError is set. It returns nothing either way, so
      ''' callers cannot detect the failure.
      ''' </summary>
      Public Shared Sub RecommendationToCurrent(ByVal RecommendationID As Integer, ByVal IgnoreError As Boolean)
         Dim du As New DataUtil

         ' Setup the parameters
         Dim parameters(0) As SqlParameter
         parameters(0) = New SqlParameter("@RecommendationID", RecommendationID)

         If Not du.executeSP("sp_RecommendationToCurrent", parameters, Nothing) Then
            If Not IgnoreError Then
               MsgBox("Error changing the status to Current Plan" & vbCrLf & _
                  "Error: " & du.lastError)
            End If
            Exit Sub
         End If
      End Sub

   End Class
End Namespace
