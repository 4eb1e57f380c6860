' Holds one recommendation's answers, as yes/no flags and free-text fields keyed by a
' recommendation ID, and moves them between the RecommendationRALTEVIA table and the add and
' update stored procedures. loadDetail records the edit mode and ID, then either resets every
' answer (Add) or reads exactly one row (Edit). updateDetail later builds its parameters from
' those fields and from that same stored mode, so the mode set at load time decides whether a save
' inserts or updates. MergeDetail and SaveAsDetail set the mode and ID themselves before writing.
' The navigation and list members return empty values or nothing, so the class serves as a detail
' record rather than a browsable node.
Imports SoilMate.Data
Imports System.Windows.Forms
Imports SoilMate.Controls


Namespace Data

    ''' <summary>
    ''' m_editMode, m_modified, m_lastError, m_dataUtil, m_dateCreated, m_dateModified and
    ''' m_updateVer are used throughout but are not declared here, so they come from Explorer and
    ''' are shared with its code.
    ''' </summary>
    Public Class RecommendationRALTEVIA
        Inherits Explorer

        '=================================================================================================================================
        '   Properties
        '=================================================================================================================================

        Private m_sortColumn As String = ""
        Private m_sortSequence As SortSequences = SortSequences.Ascending

        Private m_recommendationID As Long
        Private m_VRTCompound As Boolean
        Private m_patchOutTDFertilizers As Boolean
        Private m_patchOutTDAmendments As Boolean
        Private m_VRTTDFertilizers As Boolean
        Private m_VRTTDAmendments As Boolean
        ''' <summary>
        ''' The string answers are never Nothing after a load, because getDetail appends "" to each
        ''' column value, and DBNull becomes "".
        ''' </summary>
        Private m_pastFertilizerUse As String
        Private m_originalVegetation As String
        Private m_irrigationUsed As Boolean
        Private m_foliarSpray3Month As Boolean
        Private m_fertilizerAmendment3Month As Boolean
        Private m_growthProblemsObserved As Boolean
        Private m_addFert As Boolean
        Private m_addFertVRT As Boolean
        Private m_foliar As Boolean
        Private m_foliarPatchOut As Boolean
        Private m_fertAmendThisSeason As String
        Private m_fertHerbInLastMonth As String

        Public Sub New()
            ' Runs the three base-class removal calls at construction, before any load, so they
            ' apply to every instance.
            InitialisePopupMenuItems()
        End Sub

        Private Sub InitialisePopupMenuItems()
            RemoveDefaultAddMenuItem()
            RemoveDefaultEditMenuItem()
            RemoveDefaultDeleteMenuItem()
        End Sub


        Public Overrides ReadOnly Property ID As Integer
            Get
                ' CInt narrows the stored Long, so an ID above Integer.MaxValue (2147483647)
                ' raises an OverflowException here.
                Return CInt(m_recommendationID)
            End Get
        End Property

        Public Property VRTCompound As Boolean
            Get
                Return m_VRTCompound
            End Get
            Set(ByVal value As Boolean)
                ' The comparison comes before the assignment so m_modified is set only by a real
                ' change; assigning the current value again leaves the flag as it was.
                If m_VRTCompound <> value Then
                    m_VRTCompound = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property patchOutTDFertilizers As Boolean
            Get
                Return m_patchOutTDFertilizers
            End Get
            Set(ByVal value As Boolean)
                If m_patchOutTDFertilizers <> value Then
                    m_patchOutTDFertilizers = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property patchOutTDAmendments As Boolean
            Get
                Return m_patchOutTDAmendments
            End Get
            Set(ByVal value As Boolean)
                If m_patchOutTDAmendments <> value Then
                    m_patchOutTDAmendments = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property VRTTDFertilizers As Boolean
            Get
                Return m_VRTTDFertilizers
            End Get
            Set(ByVal value As Boolean)
                If m_VRTTDFertilizers <> value Then
                    m_VRTTDFertilizers = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property VRTTDAmendments As Boolean
            Get
                Return m_VRTTDAmendments
            End Get
            Set(ByVal value As Boolean)
                If m_VRTTDAmendments <> value Then
                    m_VRTTDAmendments = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' VB's String &lt;&gt; treats Nothing and "" as equal, so setting "" over a Nothing value
        ''' is not a change and m_modified stays False.
        ''' </summary>
        Public Property pastFertilizerUse As String
            Get
                Return m_pastFertilizerUse
            End Get
            Set(ByVal value As String)
                If m_pastFertilizerUse <> value Then
                    m_pastFertilizerUse = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property originalVegetation As String
            Get
                Return m_originalVegetation
            End Get
            Set(ByVal value As String)
                If m_originalVegetation <> value Then
                    m_originalVegetation = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property irrigationUsed As Boolean
            Get
                Return m_irrigationUsed
            End Get
            Set(ByVal value As Boolean)
                If m_irrigationUsed <> value Then
                    m_irrigationUsed = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property foliarSpray3Month As Boolean
            Get
                Return m_foliarSpray3Month
            End Get
            Set(ByVal value As Boolean)
                If m_foliarSpray3Month <> value Then
                    m_foliarSpray3Month = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property fertilizerAmendment3Month As Boolean
            Get
                Return m_fertilizerAmendment3Month
            End Get
            Set(ByVal value As Boolean)
                If m_fertilizerAmendment3Month <> value Then
                    m_fertilizerAmendment3Month = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property growthProblemsObserved As Boolean
            Get
                Return m_growthProblemsObserved
            End Get
            Set(ByVal value As Boolean)
                If m_growthProblemsObserved <> value Then
                    m_growthProblemsObserved = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' AddFert through FertHerbInLastMonth use the same compare-then-flag pattern as the
        ''' properties above, so each reports a change only when its value differs.
        ''' </summary>
        Public Property AddFert As Boolean
            Get
                Return m_addFert
            End Get
            Set(ByVal value As Boolean)
                If m_addFert <> value Then
                    m_addFert = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AddFertVRT As Boolean
            Get
                Return m_addFertVRT
            End Get
            Set(ByVal value As Boolean)
                If m_addFertVRT <> value Then
                    m_addFertVRT = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property Foliar As Boolean
            Get
                Return m_foliar
            End Get
            Set(ByVal value As Boolean)
                If m_foliar <> value Then
                    m_foliar = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FoliarPatchOut As Boolean
            Get
                Return m_foliarPatchOut
            End Get
            Set(ByVal value As Boolean)
                If m_foliarPatchOut <> value Then
                    m_foliarPatchOut = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FertAmendThisSeason As String
            Get
                Return m_fertAmendThisSeason
            End Get
            Set(ByVal value As String)
                If m_fertAmendThisSeason <> value Then
                    m_fertAmendThisSeason = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FertHerbInLastMonth As String
            Get
                Return m_fertHerbInLastMonth
            End Get
            Set(ByVal value As String)
                If m_fertHerbInLastMonth <> value Then
                    m_fertHerbInLastMonth = value
                    m_modified = True
                End If
            End Set
        End Property


        ''' <summary>
        ''' Stores the mode and ID, then returns Nothing for every mode, including Add and Edit,
        ''' with m_lastError set, so callers must handle a missing form.
        ''' </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Windows.Forms.Form

            ' Sanity checking
            m_editMode = editMode
            ' The ID and mode stay stored even though no form is returned, so a later updateDetail
            ' without a reload would use them.
            m_recommendationID = nodeID

            m_lastError = "Undefined edit mode: " & m_editMode.ToString
            Return Nothing

        End Function

        ' Get/Save Details
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

            ' Sanity checking
            m_editMode = editMode
            ' The ID is stored before the dispatch because getDetail reads it as its lookup key
            ' and updateDetail sends it as @RecommendationID.
            m_recommendationID = nodeID

            ' Get the data appropriate to the update mode
            Select Case m_editMode

                Case EditModes.Add
                    ' Add does not touch the database; it only resets the fields, and the ID
                    ' passed in is kept for the later insert.
                    Return addDetail()

                Case EditModes.Edit
                    Return getDetail()

                ' Any other mode returns False and leaves the previously held answers unchanged.
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return False

            End Select

        End Function


        ''' <summary>
        ''' Resets every answer to False or "", so an Add save right after this sends all-default
        ''' flags; stringToNull is applied to the empty strings at save time.
        ''' </summary>
        Private Function addDetail() As Boolean

            m_VRTCompound = False
            m_patchOutTDFertilizers = False
            m_patchOutTDAmendments = False
            m_VRTTDFertilizers = False
            m_VRTTDAmendments = False
            m_pastFertilizerUse = ""
            m_originalVegetation = ""
            m_irrigationUsed = False
            m_foliarSpray3Month = False
            m_fertilizerAmendment3Month = False
            m_growthProblemsObserved = False
            m_addFert = False
            m_addFertVRT = False
            m_foliar = False
            m_foliarPatchOut = False
            m_fertAmendThisSeason = ""
            m_fertHerbInLastMonth = ""

            ' DateCreated and DateModified are set on the database server
            m_dateCreated = DBNull.Value
            m_dateModified = DBNull.Value
            ' Add saves do not send @UpdateVer, so no version is needed until the record is loaded
            ' for Edit.
            m_updateVer = Nothing
            ' Direct field writes bypass the setters, so the flag is cleared here to make a
            ' freshly reset record count as unchanged.
            m_modified = False

            Return True

        End Function

        ''' <summary>
        ''' Asks m_dataUtil for the rows whose RecommendationID column equals m_recommendationID;
        ''' Nothing means the query failed, and the data layer's error is passed on.
        ''' </summary>
        Private Function getDetail() As Boolean

            ' Get data
            Dim dt As DataTable = m_dataUtil.getData("RecommendationRALTEVIA", "RecommendationID", m_recommendationID)
            If dt Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If

            ' Should only have exactly 1 row
            If dt.Rows.Count <> 1 Then
                ' A missing ID and duplicate rows both end here; for example, no match gives
                ' "Unexpected number of records returned 0".
                m_lastError = "Unexpected number of records returned " & CStr(dt.Rows.Count)
                Return False
            End If

            ' Get the row data and store in the object
            Dim dr As DataRow = dt.Rows(0)
            ' A missing column, or a DBNull in a Boolean column, makes the read or the CType
            ' throw, and the error is reported as "Invalid column - ". Fields assigned before the
            ' failing column keep their new values, and later ones keep their old values.
            Try

                m_VRTCompound = CType(dr("VRTCompound"), Boolean)
                m_patchOutTDFertilizers = CType(dr("PatchOutTDFertilizers"), Boolean)
                m_patchOutTDAmendments = CType(dr("patchOutTDAmendments"), Boolean)
                m_VRTTDFertilizers = CType(dr("VRTTDFertilizers"), Boolean)
                m_VRTTDAmendments = CType(dr("VRTTDAmendments"), Boolean)
                ' Concatenating with "" turns a DBNull text column into "", so these fields never
                ' hold DBNull.
                m_pastFertilizerUse = dr("PastFertilizerUse") & ""
                m_originalVegetation = dr("OriginalVegetation") & ""
                m_irrigationUsed = CType(dr("IrrigationUsed"), Boolean)
                m_foliarSpray3Month = CType(dr("FoliarSpray3Month"), Boolean)
                m_fertilizerAmendment3Month = CType(dr("FertilizerAmendment3Month"), Boolean)
                m_growthProblemsObserved = CType(dr("GrowthProblemsObserved"), Boolean)
                m_addFert = CType(dr("AddFert"), Boolean)
                m_addFertVRT = CType(dr("AddFertVRT"), Boolean)
                m_foliar = CType(dr("Foliar"), Boolean)
                m_foliarPatchOut = CType(dr("FoliarPatchOut"), Boolean)
                m_fertAmendThisSeason = dr("FertAmendThisSeason") & ""
                m_fertHerbInLastMonth = dr("FertHerbInLastMonth") & ""

                ' DateCreated and DateModified are set on the database server
                m_dateCreated = dr("DateCreated")
                m_dateModified = dr("DateModified")
                ' The row version read here is returned as @UpdateVer on an Edit save, so it must
                ' come from the same load as the answers being saved.
                m_updateVer = dr("UpdateVer")
                ' Cleared after loading so that only later setter calls mark the record as
                ' changed.
                m_modified = False

                Return True

            Catch ex As System.Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the held answers with sp_RecommendationRALTEVIA_Add or sp_RecommendationRALTEVIA_Update,
        ''' chosen by m_editMode. m_modified is not checked, so every call writes. Failures return
        ''' False with the reason in m_lastError.
        ''' </summary>
        Public Overrides Function updateDetail(Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

            ' Setup update parameters
            Dim SPName As String
            ' VB array bounds are upper indexes, so Dim params(paramCount) makes paramCount + 1
            ' slots: Add uses 17, giving indexes 0 to 17, and Edit uses 18, leaving index 18 for
            ' @UpdateVer.
            Dim paramCount As Integer
            ' This mode comes from the last loadDetail, formDetail, MergeDetail or SaveAsDetail
            ' call, not from a parameter of this method.
            Select Case m_editMode

                Case EditModes.Add
                    SPName = "sp_RecommendationRALTEVIA_Add"
                    paramCount = 17

                Case EditModes.Edit
                    SPName = "sp_RecommendationRALTEVIA_Update"
                    paramCount = 18

                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False

            End Select

            ' Validate fields
            If Not validateDetail() Then Return False

            ' Setup the parameters
            Dim params(paramCount) As System.Data.SqlClient.SqlParameter
            ' @RecommendationID is sent in both modes, so an Add inserts under the ID the caller
            ' supplied earlier.
            params(0) = New System.Data.SqlClient.SqlParameter("@RecommendationID", m_recommendationID)
            params(1) = New System.Data.SqlClient.SqlParameter("@VRTCompound", m_VRTCompound)
            params(2) = New System.Data.SqlClient.SqlParameter("@PatchOutTDFertilizers", m_patchOutTDFertilizers)
            params(3) = New System.Data.SqlClient.SqlParameter("@patchOutTDAmendments", m_patchOutTDAmendments)
            params(4) = New System.Data.SqlClient.SqlParameter("@VRTTDFertilizers", m_VRTTDFertilizers)
            params(5) = New System.Data.SqlClient.SqlParameter("@VRTTDAmendments", m_VRTTDAmendments)
            ' Each text answer goes through DataUtil.stringToNull; the flags are passed as plain
            ' Booleans.
            params(6) = New System.Data.SqlClient.SqlParameter("@PastFertilizerUse", DataUtil.stringToNull(m_pastFertilizerUse))
            params(7) = New System.Data.SqlClient.SqlParameter("@OriginalVegetation", DataUtil.stringToNull(m_originalVegetation))
            params(8) = New System.Data.SqlClient.SqlParameter("@IrrigationUsed", m_irrigationUsed)
            params(9) = New System.Data.SqlClient.SqlParameter("@FoliarSpray3Month", m_foliarSpray3Month)
            params(10) = New System.Data.SqlClient.SqlParameter("@FertilizerAmendment3Month", m_fertilizerAmendment3Month)
            params(11) = New System.Data.SqlClient.SqlParameter("@GrowthProblemsObserved", m_growthProblemsObserved)
            params(12) = New System.Data.SqlClient.SqlParameter("@AddFert", m_addFert)
            params(13) = New System.Data.SqlClient.SqlParameter("@AddFertVRT", m_addFertVRT)
            params(14) = New System.Data.SqlClient.SqlParameter("@Foliar", m_foliar)
            params(15) = New System.Data.SqlClient.SqlParameter("@FoliarPatchOut", m_foliarPatchOut)
            params(16) = New System.Data.SqlClient.SqlParameter("@FertAmendThisSeason", DataUtil.stringToNull(m_fertAmendThisSeason))
            params(17) = New System.Data.SqlClient.SqlParameter("@FertHerbInLastMonth", DataUtil.stringToNull(m_fertHerbInLastMonth))
            ' Only Edit adds the row version; the Case Else branch here is never reached, because
            ' the first Select already returned False for any other mode.
            Select Case m_editMode

                Case EditModes.Add

                Case EditModes.Edit
                    params(18) = New System.Data.SqlClient.SqlParameter("@UpdateVer", m_updateVer)

                Case Else

            End Select

            ' Update
            Try
                ' executeSP gets the optional transaction from the caller. A False result copies
                ' m_dataUtil.lastError, and an exception copies its message, so failures come back
                ' as False rather than as thrown errors.
                If m_dataUtil.executeSP(SPName, params, transaction) Then
                    Return True
                Else
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Catch exp As System.Exception
                m_lastError = exp.Message
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns False for any list and any transaction without deleting anything or setting
        ''' m_lastError, so a caller checking m_lastError will see whatever message was left there
        ''' before.
        ''' </summary>
        Public Overrides Function deleteDetail(IDCollection As System.Collections.Generic.List(Of Integer), Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

            ' Not applicable for Recommendation RALTEVIA

            Return False

        End Function

        ''' <summary>
        ''' Returns True for every state, so updateDetail never stops at its validation step.
        ''' </summary>
        Private Function validateDetail() As Boolean

            Return True

        End Function


        ' Navigation
        Public Overrides ReadOnly Property NodeName As String
            Get
                ' Empty name for any record, as this type supplies no display text for navigation.
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property NodeKeyName As String
            Get
                ' Empty key name; getColumnID forwards it, so the column ID is "" as well.
                Return ""
            End Get
        End Property

        Public Overrides Function getChildNode(ByVal nodeID As Long) As SoilMate.Data.Explorer

            ' No child exists for any nodeID.
            Return Nothing

        End Function

        Public Overrides Function getColumnID() As String
            Return NodeKeyName
        End Function

        Public Overrides Function getColumnName() As String
            Return ""
        End Function

        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            ' No column set is defined; getListRowsColumns forwards this, so it also returns
            ' Nothing.
            Return Nothing
        End Function

        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            Return defaultListColumns()
        End Function

        ''' <summary>
        ''' Ignores the columns given; nothing is stored.
        ''' </summary>
        Public Overrides Sub updateListColumns(columns As ExplorerListColumnCollection)
        End Sub

        Public Overrides Function getListRows(Optional ExplorerFilter As ExplorerFilter = Nothing) As DataTable
            ' Returns Nothing for any filter, so no list rows are produced.
            Return Nothing
        End Function

        ''' <summary>
        ''' Ignores both arguments; the sort fields above are not changed by this call.
        ''' </summary>
        Public Overrides Sub updateSortColumn(sortColumn As String, sortSequence As SortSequences)
        End Sub

        ''' <summary>
        ''' Takes the mode and the ID from RecommendationID, then copies all 17 answers from the
        ''' merge object straight into the fields. These copies bypass the setters, so m_modified is
        ''' not changed. In Edit mode, m_updateVer is not set here, so it must already hold the row
        ''' version from an earlier getDetail.
        ''' </summary>
        Public Function MergeDetail(editMode As EditModes, nodeID As Long, RecommendationID As Long, RecommendationCBSP As SoilMate.MergeDocumentRecommendationRecommendationRALTEVIA) As Boolean
            m_editMode = editMode
            m_recommendationID = RecommendationID

            ' Properties are read one for one into matching fields; string answers from the merge
            ' object are kept as given, including Nothing.
            m_VRTCompound = RecommendationCBSP.VRTCompound
            m_patchOutTDFertilizers = RecommendationCBSP.PatchOutTDFertilizers
            m_patchOutTDAmendments = RecommendationCBSP.PatchOutTDAmendments
            m_VRTTDFertilizers = RecommendationCBSP.VRTTDFertilizers
            m_VRTTDAmendments = RecommendationCBSP.VRTTDAmendments
            m_pastFertilizerUse = RecommendationCBSP.PastFertilizerUse
            m_originalVegetation = RecommendationCBSP.OriginalVegetation
            m_irrigationUsed = RecommendationCBSP.IrrigationUsed
            m_foliarSpray3Month = RecommendationCBSP.FoliarSpray3Month
            m_fertilizerAmendment3Month = RecommendationCBSP.FertilizerAmendment3Month
            m_growthProblemsObserved = RecommendationCBSP.GrowthProblemsObserved
            m_addFert = RecommendationCBSP.AddFert
            m_addFertVRT = RecommendationCBSP.AddFertVRT
            m_foliar = RecommendationCBSP.Foliar
            m_foliarPatchOut = RecommendationCBSP.FoliarPatchOut
            m_fertAmendThisSeason = RecommendationCBSP.FertAmendThisSeason
            m_fertHerbInLastMonth = RecommendationCBSP.FertHerbInLastMonth

            ' Passes no transaction, so the merge write is not joined to any transaction the
            ' caller may hold.
            Return updateDetail(Nothing)

        End Function

        ''' <summary>
        ''' Switches to Add under a new ID but keeps the answers currently held, so loading one
        ''' record and calling this writes a copy of its answers for another recommendation.
        ''' </summary>
        Public Function SaveAsDetail(ByVal RecommendationID As Long, Optional transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

            m_editMode = EditModes.Add
            m_recommendationID = RecommendationID
            ' The previous row's version does not belong to the new record, and Add saves never
            ' send @UpdateVer.
            m_updateVer = Nothing

            ' The caller's transaction is passed through, so the copy can be written inside a
            ' larger set of changes.
            Return updateDetail(transaction)

        End Function

    End Class

End Namespace
