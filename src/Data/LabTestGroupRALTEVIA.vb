' Keeps one lab test group's RALTEVIA answers in memory and moves them between the
' LabTestGroupRALTEVIA table and the caller. loadDetail and mergeDetail first set the shared
' m_editMode and m_labTestGroupID, and updateDetail reads both later, so one of those two must run
' before any save. In Add mode, addDetail sets blank defaults; in Edit mode, getDetail copies the
' single matching row into the fields. Property setters raise m_modified only on a real change.
' updateDetail uses the same edit mode to choose the add or update stored procedure, and
' mergeDetail chains reload, overwrite and save in one call.
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace Data
    ''' <summary>
    ''' Holds the RALTEVIA questionnaire answers for one lab test group, keyed by LabTestGroupID. It is
    ''' loaded by getDetail, saved through the RALTEVIA add and update stored procedures, and filled
    ''' from imports by mergeDetail.
    ''' </summary>
    Public Class LabTestGroupRALTEVIA
        Inherits Explorer

#Region "Member Variables"

        Private m_sortColumn As String = ""
        Private m_sortSequence As SortSequences = SortSequences.Ascending

        Private m_labTestGroupID As Long
        ''' <summary>
        ''' getDetail and addDetail both leave this and the other string answers as at least an
        ''' empty string. A NULL column read by getDetail also becomes "".
        ''' </summary>
        Private m_growerAccount As String
        ''' <summary>
        ''' getDetail copies Boolean answers like this one straight from the row. A NULL in any such
        ''' column therefore makes the load fail instead of defaulting to False.
        ''' </summary>
        Private m_VRTCompound As Boolean
        Private m_patchOutTDFertilizers As Boolean
        Private m_patchOutTDAmendments As Boolean
        Private m_VRTTDFertilizers As Boolean
        Private m_VRTTDAmendments As Boolean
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
        ' generic fields
        Private m_uniqueRefLocal As Object

#End Region

        ''' <summary>
        ''' The popup items are trimmed once here, so every instance starts without the default Add,
        ''' Edit and Delete entries.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            InitialisePopupMenuItems()
        End Sub

        ''' <summary>
        ''' Calls the three removal helpers in turn. Nothing else in this class adds menu items
        ''' back.
        ''' </summary>
        Private Sub InitialisePopupMenuItems()
            RemoveDefaultAddMenuItem()
            RemoveDefaultEditMenuItem()
            RemoveDefaultDeleteMenuItem()
        End Sub

#Region "Properties"

        ''' <summary>
        ''' Narrows the Long key with CInt. A key outside the Integer range throws OverflowException
        ''' instead of returning a value.
        ''' </summary>
        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return CInt(m_labTestGroupID)
            End Get
        End Property

        ''' <summary>
        ''' Each setter in this region raises m_modified only when the new value differs, so
        ''' assigning the current value leaves the flag unchanged. VB string &lt;&gt; treats Nothing
        ''' and "" as equal, so setting "" over a Nothing answer does not mark the record modified.
        ''' </summary>
        Public Property growerAccount() As String
            Get
                Return m_growerAccount
            End Get
            Set(Value As String)
                If m_growerAccount <> Value Then
                    m_growerAccount = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property VRTCompound() As Boolean
            Get
                Return m_VRTCompound
            End Get
            Set(Value As Boolean)
                If m_VRTCompound <> Value Then
                    m_VRTCompound = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property patchOutTDFertilizers() As Boolean
            Get
                Return m_patchOutTDFertilizers
            End Get
            Set(Value As Boolean)
                If m_patchOutTDFertilizers <> Value Then
                    m_patchOutTDFertilizers = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property patchOutTDAmendments() As Boolean
            Get
                Return m_patchOutTDAmendments
            End Get
            Set(Value As Boolean)
                If m_patchOutTDAmendments <> Value Then
                    m_patchOutTDAmendments = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property VRTTDFertilizers() As Boolean
            Get
                Return m_VRTTDFertilizers
            End Get
            Set(Value As Boolean)
                If m_VRTTDFertilizers <> Value Then
                    m_VRTTDFertilizers = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property VRTTDAmendments() As Boolean
            Get
                Return m_VRTTDAmendments
            End Get
            Set(Value As Boolean)
                If m_VRTTDAmendments <> Value Then
                    m_VRTTDAmendments = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property pastFertilizerUse() As String
            Get
                Return m_pastFertilizerUse
            End Get
            Set(Value As String)
                If m_pastFertilizerUse <> Value Then
                    m_pastFertilizerUse = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property originalVegetation() As String
            Get
                Return m_originalVegetation
            End Get
            Set(Value As String)
                If m_originalVegetation <> Value Then
                    m_originalVegetation = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property irrigationUsed() As Boolean
            Get
                Return m_irrigationUsed
            End Get
            Set(Value As Boolean)
                If m_irrigationUsed <> Value Then
                    m_irrigationUsed = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property foliarSpray3Month() As Boolean
            Get
                Return m_foliarSpray3Month
            End Get
            Set(Value As Boolean)
                If m_foliarSpray3Month <> Value Then
                    m_foliarSpray3Month = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property fertilizerAmendment3Month() As Boolean
            Get
                Return m_fertilizerAmendment3Month
            End Get
            Set(Value As Boolean)
                If m_fertilizerAmendment3Month <> Value Then
                    m_fertilizerAmendment3Month = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property growthProblemsObserved() As Boolean
            Get
                Return m_growthProblemsObserved
            End Get
            Set(Value As Boolean)
                If m_growthProblemsObserved <> Value Then
                    m_growthProblemsObserved = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AddFert() As Boolean
            Get
                Return m_addFert
            End Get
            Set(Value As Boolean)
                If m_addFert <> Value Then
                    m_addFert = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AddFertVRT() As Boolean
            Get
                Return m_addFertVRT
            End Get
            Set(Value As Boolean)
                If m_addFertVRT <> Value Then
                    m_addFertVRT = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property Foliar() As Boolean
            Get
                Return m_foliar
            End Get
            Set(Value As Boolean)
                If m_foliar <> Value Then
                    m_foliar = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FoliarPatchOut() As Boolean
            Get
                Return m_foliarPatchOut
            End Get
            Set(Value As Boolean)
                If m_foliarPatchOut <> Value Then
                    m_foliarPatchOut = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FertAmendThisSeason() As String
            Get
                Return m_fertAmendThisSeason
            End Get
            Set(Value As String)
                If m_fertAmendThisSeason <> Value Then
                    m_fertAmendThisSeason = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property FertHerbInLastMonth() As String
            Get
                Return m_fertHerbInLastMonth
            End Get
            Set(Value As String)
                If m_fertHerbInLastMonth <> Value Then
                    m_fertHerbInLastMonth = Value
                    m_modified = True
                End If
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Stores the mode and key but builds no form. Every call returns Nothing, with m_lastError
        ''' naming the mode, for example "Undefined edit mode: Edit".
        ''' </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
            m_editMode = editMode
            m_labTestGroupID = nodeID

            m_lastError = "Undefined edit mode: " & m_editMode.ToString
            Return Nothing
        End Function

        ''' <summary>
        ''' Stores the mode and key first, because addDetail, getDetail and a later updateDetail all
        ''' read them from the fields. Add resets to defaults, Edit reads the row, and any other
        ''' mode returns False with an error text.
        ''' </summary>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
            m_editMode = editMode
            m_labTestGroupID = nodeID

            Select Case m_editMode
                Case EditModes.Add : Return addDetail()
                Case EditModes.Edit : Return getDetail()
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return False
            End Select
        End Function

#Region "Get data"

        ''' <summary>
        ''' Resets every answer, so nothing from an earlier load leaks into a new record. Strings
        ''' become "" and Booleans become False.
        ''' </summary>
        Private Function addDetail() As Boolean

            'set default values
            m_growerAccount = ""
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
            ' Dates and the local reference become DBNull and the update version becomes Nothing,
            ' so no values from a previously loaded row are kept for the new record.
            m_dateCreated = DBNull.Value
            m_dateModified = DBNull.Value
            m_updateVer = Nothing
            'generic fields
            m_uniqueRefLocal = DBNull.Value
            ' A freshly defaulted record counts as unmodified until a setter changes a value.
            m_modified = False                                          ' clear modified flag

            Return True
        End Function

        ''' <summary>
        ''' Returns True only when the query succeeds, exactly one row comes back, and every column
        ''' converts. A failed query copies the data utility's error text into m_lastError.
        ''' </summary>
        Private Function getDetail() As Boolean
            ' RALTEVIA - LabTestGroupRALTEVIA table
            Dim view As DataTable = m_dataUtil.getData("LabTestGroupRALTEVIA", "LabTestGroupID", m_labTestGroupID)
            If view Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False                                                ' failed to execute query
            End If

            ' Exactly one row is required. Zero rows means the group has no RALTEVIA record, and more
            ' than one means the key matched several rows. Both fail without changing any field.
            If view.Rows.Count <> 1 Then
                ' The count is appended to the message, so zero rows gives "Unexpected number of
                ' records returned 0".
                m_lastError = "Unexpected number of records returned " & view.Rows.Count
                Return False                                                ' failed to locate record
            End If

            Dim row As DataRow = view.Rows(0)
            Try
                ' Concatenating with "" turns a DBNull column into an empty string and any other
                ' value into its text. That is why string answers never hold DBNull.
                m_growerAccount = row.Item("GrowerAccount") & ""
                ' Object-to-Boolean assignment converts the column value. A DBNull here throws,
                ' and the Catch below reports it.
                m_VRTCompound = row.Item("VRTCompound")
                m_patchOutTDFertilizers = row.Item("PatchOutTDFertilizers")
                m_patchOutTDAmendments = row.Item("patchOutTDAmendments")
                m_VRTTDFertilizers = row.Item("VRTTDFertilizers")
                m_VRTTDAmendments = row.Item("VRTTDAmendments")
                m_pastFertilizerUse = row.Item("PastFertilizerUse") & ""
                m_originalVegetation = row.Item("OriginalVegetation") & ""
                m_irrigationUsed = row.Item("IrrigationUsed")
                m_foliarSpray3Month = row.Item("FoliarSpray3Month")
                m_fertilizerAmendment3Month = row.Item("FertilizerAmendment3Month")
                m_growthProblemsObserved = row.Item("GrowthProblemsObserved")
                m_addFert = row.Item("AddFert")
                m_addFertVRT = row.Item("AddFertVRT")
                m_foliar = row.Item("Foliar")
                m_foliarPatchOut = row.Item("FoliarPatchOut")
                m_fertAmendThisSeason = row.Item("FertAmendThisSeason") & ""
                m_fertHerbInLastMonth = row.Item("FertHerbInLastMonth") & ""

                ' generic fields
                m_dateCreated = row.Item("DateCreated")
                ' The generic fields are kept as raw objects, so a NULL stays DBNull here rather
                ' than being converted.
                m_dateModified = row.Item("DateModified")
                m_uniqueRefLocal = row.Item("UniqueRefLocal")
                ' This value is kept exactly as read. updateDetail sends it back as @UpdateVer
                ' when saving in Edit mode.
                m_updateVer = row.Item("UpdateVer")

                ' The flag is cleared only after every column is copied, so a loaded record starts
                ' unmodified.
                m_modified = False                                          ' clear modified flag
                Return True
            Catch ex As Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try
        End Function
#End Region

#Region "Update data"

        ''' <summary>
        ''' Picks the procedure from m_editMode, builds the parameters from the current field
        ''' values, and runs them through the data utility inside the given transaction, or none if
        ''' it is omitted. Any mode other than Add or Edit returns False before any parameter is
        ''' built.
        ''' </summary>
        Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            ' check edit mode
            Dim spName As String
            Select Case m_editMode
                Case EditModes.Add : spName = "sp_LabTestGroupRALTEVIA_Add"
                Case EditModes.Edit : spName = "sp_LabTestGroupRALTEVIA_Update"
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False
            End Select

            ' validate
            If Not validateDetail() Then Return False

            ' main table
            Dim paramList() As SqlParameter = New SqlParameter(19) {}
            ' The array declared with upper bound 19 has 20 slots. Slots 0 to 18 hold the key and
            ' the 18 answers in the same order for both procedures, and slot 19 depends on the
            ' mode.
            paramList(0) = New SqlParameter("@LabTestGroupID", m_labTestGroupID)
            paramList(1) = New SqlParameter("@GrowerAccount", m_growerAccount)
            paramList(2) = New SqlParameter("@VRTCompound", m_VRTCompound)
            paramList(3) = New SqlParameter("@PatchOutTDFertilizers", m_patchOutTDFertilizers)
            paramList(4) = New SqlParameter("@patchOutTDAmendments", m_patchOutTDAmendments)
            paramList(5) = New SqlParameter("@VRTTDFertilizers", m_VRTTDFertilizers)
            paramList(6) = New SqlParameter("@VRTTDAmendments", m_VRTTDAmendments)
            paramList(7) = New SqlParameter("@PastFertilizerUse", DataUtil.stringToNull(m_pastFertilizerUse))
            paramList(8) = New SqlParameter("@OriginalVegetation", DataUtil.stringToNull(m_originalVegetation))
            paramList(9) = New SqlParameter("@IrrigationUsed", m_irrigationUsed)
            paramList(10) = New SqlParameter("@FoliarSpray3Month", m_foliarSpray3Month)
            paramList(11) = New SqlParameter("@FertilizerAmendment3Month", m_fertilizerAmendment3Month)
            paramList(12) = New SqlParameter("@GrowthProblemsObserved", m_growthProblemsObserved)
            paramList(13) = New SqlParameter("@AddFert", m_addFert)
            paramList(14) = New SqlParameter("@AddFertVRT", m_addFertVRT)
            paramList(15) = New SqlParameter("@Foliar", m_foliar)
            paramList(16) = New SqlParameter("@FoliarPatchOut", m_foliarPatchOut)
            paramList(17) = New SqlParameter("@FertAmendThisSeason", DataUtil.stringToNull(m_fertAmendThisSeason))
            paramList(18) = New SqlParameter("@FertHerbInLastMonth", DataUtil.stringToNull(m_fertHerbInLastMonth))
            ' Only Add or Edit can reach this point, so slot 19 is always filled. Add sends
            ' @UniqueRefLocal and Edit sends @UpdateVer. For example, after getDetail in Edit
            ' mode, the UpdateVer read from the row goes to sp_LabTestGroupRALTEVIA_Update, and
            ' UniqueRefLocal is not sent.
            Select Case m_editMode
                Case EditModes.Add
                    ' generic fields
                    paramList(19) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
                Case EditModes.Edit
                    ' generic fields
                    paramList(19) = New SqlParameter("@UpdateVer", m_updateVer)
            End Select
            Try
                ' A False result copies the data utility's error text. A thrown exception is
                ' caught below and its message stored instead, so the caller sees False either
                ' way.
                If m_dataUtil.executeSP(spName, paramList, transaction) Then Return True
                m_lastError = m_dataUtil.lastError
                Return False
            Catch ex As Exception
                m_lastError = ex.Message
                Return False
            End Try
        End Function

        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            Return False
        End Function

        Private Function validateDetail() As Boolean
            Return True
        End Function

#End Region

#Region "List view"

        ''' <summary>
        ''' The list-view members return empty names, Nothing, or do nothing. getColumnID follows
        ''' NodeKeyName and getListRowsColumns follows defaultListColumns, so changing either base
        ''' member changes both results.
        ''' </summary>
        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Return Nothing
        End Function

        Public Overrides Function getColumnID() As String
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

        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        End Sub

#End Region

#Region "Merge Update"
        ''' <summary>
        ''' Applies one imported answer set and saves it. Edit mode overwrites the existing row,
        ''' while Add mode inserts a new one. The result is False if the reload or the save fails,
        ''' and m_lastError tells which.
        ''' </summary>
        Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal LabTestGroupRALTEVIA As MergeDocumentLabTestGroupLabTestGroupRALTEVIA) As Boolean
            ' update class properties
            m_editMode = editMode
            m_labTestGroupID = nodeID

            ' get current values
            If (m_editMode = EditModes.Edit) AndAlso Not getDetail() Then Return False

            ' The answers are written to the fields directly, not through the properties. This
            ' bypasses the setters, so m_modified is not raised by the merge.
            m_growerAccount = LabTestGroupRALTEVIA.GrowerAccount
            m_VRTCompound = LabTestGroupRALTEVIA.VRTCompound
            m_patchOutTDFertilizers = LabTestGroupRALTEVIA.PatchOutTDFertilizers
            m_patchOutTDAmendments = LabTestGroupRALTEVIA.PatchOutTDAmendments
            m_VRTTDFertilizers = LabTestGroupRALTEVIA.VRTTDFertilizers
            m_VRTTDAmendments = LabTestGroupRALTEVIA.VRTTDAmendments
            m_pastFertilizerUse = LabTestGroupRALTEVIA.PastFertilizerUse
            m_originalVegetation = LabTestGroupRALTEVIA.OriginalVegetation
            m_irrigationUsed = LabTestGroupRALTEVIA.IrrigationUsed
            m_foliarSpray3Month = LabTestGroupRALTEVIA.FoliarSpray3Month
            m_fertilizerAmendment3Month = LabTestGroupRALTEVIA.FertilizerAmendment3Month
            m_growthProblemsObserved = LabTestGroupRALTEVIA.GrowthProblemsObserved
            m_addFert = LabTestGroupRALTEVIA.AddFert
            m_addFertVRT = LabTestGroupRALTEVIA.AddFertVRT
            m_foliar = LabTestGroupRALTEVIA.Foliar
            m_foliarPatchOut = LabTestGroupRALTEVIA.FoliarPatchOut
            m_fertAmendThisSeason = LabTestGroupRALTEVIA.FertAmendThisSeason
            m_fertHerbInLastMonth = LabTestGroupRALTEVIA.FertHerbInLastMonth

            ' New Guid(String) throws for a Nothing or badly formatted value. Nothing here catches
            ' that, so the exception reaches the caller before any save. Only Add mode sends this
            ' value to the database.
            m_uniqueRefLocal = New System.Guid(LabTestGroupRALTEVIA.UniqueRefLocal)

            ' update database
            Return updateDetail()
        End Function
#End Region

    End Class
End Namespace
