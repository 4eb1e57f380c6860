' Holds one lab test's RALTEVIA sample record as an explorer data object: it loads the row by
' LabTestID, exposes its columns as change-tracked properties, validates them and saves them
' through an add or update stored procedure. loadDetail or mergeDetail sets m_editMode and
' m_labTestID, and updateDetail later reads that same mode to pick the procedure and its parameter
' count. Fields are shared state between loading, the property setters, validation and the save,
' and m_updateVer read by getDetail is sent back on an update. mergeDetail feeds imported values
' into the same fields and then calls updateDetail.
Imports System.Data.SqlClient

Namespace Data
Partial Public Class LabTestRALTEVIA
    Inherits Explorer
    Private m_sortColumn As String = ""
    Private m_sortSequence As SortSequences = SortSequences.Ascending
    Private m_labTestID As Long
    Private m_analysisDate As Date
    Private m_receivedDate As Date
    Private m_RALTEVIASampleTypeID As Long
    Private m_sampleTypeOther As String
    Private m_RALTEVIABacreHortiTypeID As Long
    Private m_bacreHortiTypeOther As String
    Private m_RALTEVIAZoneID As Long
    ''' <summary>
    ''' The optional crop IDs and the target yield are held as Object rather than Long, so
    ''' DBNull.Value can mark a missing value alongside real numbers; addDetail starts them as
    ''' DBNull.Value and getDetail copies the raw column value in.
    ''' </summary>
    Private m_PU0BacreCropID As Object
    Private m_PU0BacreCropOther As String
    Private m_PU0HortiCropID As Object
    Private m_PU0HortiCropOther As String
    Private m_PU1BacreCropID As Object
    Private m_PU1BacreCropOther As String
    Private m_PU1HortiCropID As Object
    Private m_PU1HortiCropOther As String
    Private m_PU0CropVariety As String
    Private m_PU0CropTargetYield As Object
    Private m_PU0CropTargetQuality As String

    ''' <summary>
    ''' The constructor runs the menu setup, so every instance starts without the base class's
    ''' default add, edit and delete popup items.
    ''' </summary>
    Public Sub New()
        InitialisePopupMenuItems()
    End Sub
    Private Sub InitialisePopupMenuItems()
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()
    End Sub

    '*************************************************************
    ' * Properties
    '************************************************************

    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' The key is stored as Long but exposed as Integer, so CInt throws OverflowException
            ' for a LabTestID outside the Integer range.
            Return CInt(m_labTestID)
        End Get
    End Property


    Public Property analysisDate() As Date
        Get
            Return m_analysisDate
        End Get
        Set(ByVal value As Date)
            ' Each setter compares string forms, since & "" turns Nothing or DBNull into an empty
            ' string, and sets m_modified only when the text differs; assigning the value already
            ' held leaves the record unmodified.
            If m_analysisDate & "" <> value & "" Then
                m_analysisDate = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property receivedDate() As Date
        Get
            Return m_receivedDate
        End Get
        Set(ByVal value As Date)
            If m_receivedDate & "" <> value & "" Then
                m_receivedDate = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property RALTEVIASampleTypeID() As Long
        Get
            Return m_RALTEVIASampleTypeID
        End Get
        Set(ByVal value As Long)
            If m_RALTEVIASampleTypeID & "" <> value & "" Then
                m_RALTEVIASampleTypeID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property SampleTypeOther() As String
        Get
            Return m_sampleTypeOther
        End Get
        Set(ByVal value As String)
            If m_sampleTypeOther & "" <> value & "" Then
                m_sampleTypeOther = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property RALTEVIABacreHortiTypeID() As Long
        Get
            Return m_RALTEVIABacreHortiTypeID
        End Get
        Set(ByVal value As Long)
            If m_RALTEVIABacreHortiTypeID & "" <> value & "" Then
                m_RALTEVIABacreHortiTypeID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property BacreHortiTypeOther() As String
        Get
            Return m_bacreHortiTypeOther
        End Get
        Set(ByVal value As String)
            If m_bacreHortiTypeOther & "" <> value & "" Then
                m_bacreHortiTypeOther = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property RALTEVIAZoneID() As Long
        Get
            Return m_RALTEVIAZoneID
        End Get
        Set(ByVal value As Long)
            If m_RALTEVIAZoneID & "" <> value & "" Then
                m_RALTEVIAZoneID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU0BacreCropID() As Object
        Get
            Return m_PU0BacreCropID
        End Get
        Set(ByVal value As Object)
            ' For the Object properties this means DBNull.Value and an empty string both render as
            ' "", so swapping one for the other is not counted as a change and the field keeps its
            ' old value.
            If m_PU0BacreCropID & "" <> value & "" Then
                m_PU0BacreCropID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU0BacreCropOther() As String
        Get
            Return m_PU0BacreCropOther
        End Get
        Set(ByVal value As String)
            If m_PU0BacreCropOther & "" <> value & "" Then
                m_PU0BacreCropOther = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU0HortiCropID() As Object
        Get
            Return m_PU0HortiCropID
        End Get
        Set(ByVal value As Object)
            If m_PU0HortiCropID & "" <> value & "" Then
                m_PU0HortiCropID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU0HortiCropOther() As String
        Get
            Return m_PU0HortiCropOther
        End Get
        Set(ByVal value As String)
            If m_PU0HortiCropOther & "" <> value & "" Then
                m_PU0HortiCropOther = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU1BacreCropID() As Object
        Get
            Return m_PU1BacreCropID
        End Get
        Set(ByVal value As Object)
            If m_PU1BacreCropID & "" <> value & "" Then
                m_PU1BacreCropID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU1BacreCropOther() As String
        Get
            Return m_PU1BacreCropOther
        End Get
        Set(ByVal value As String)
            If m_PU1BacreCropOther & "" <> value & "" Then
                m_PU1BacreCropOther = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU1HortiCropID() As Object
        Get
            Return m_PU1HortiCropID
        End Get
        Set(ByVal value As Object)
            If m_PU1HortiCropID & "" <> value & "" Then
                m_PU1HortiCropID = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU1HortiCropOther() As String
        Get
            Return m_PU1HortiCropOther
        End Get
        Set(ByVal value As String)
            If m_PU1HortiCropOther & "" <> value & "" Then
                m_PU1HortiCropOther = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU0CropVariety() As String
        Get
            Return m_PU0CropVariety
        End Get
        Set(ByVal value As String)
            If m_PU0CropVariety & "" <> value & "" Then
                m_PU0CropVariety = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU0CropTargetYield() As Object
        Get
            Return m_PU0CropTargetYield
        End Get
        Set(ByVal value As Object)
            If m_PU0CropTargetYield & "" <> value & "" Then
                m_PU0CropTargetYield = value
                m_modified = True
            End If
        End Set
    End Property

    Public Property PU0CropTargetQuality() As String
        Get
            Return m_PU0CropTargetQuality
        End Get
        Set(ByVal value As String)
            If m_PU0CropTargetQuality & "" <> value & "" Then
                m_PU0CropTargetQuality = value
                m_modified = True
            End If
        End Set
    End Property

    '**************************************************************
    ' * Public methods to retrieve data
    '**************************************************************

    '***********************************
    ' Create and return detail form
    '***********************************
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        ' The mode and node ID are stored on the instance before the form is built, which matches
        ' how loadDetail and mergeDetail record them.
        m_editMode = editMode
        m_labTestID = nodeID


        m_lastError = "Undefined edit mode: " & m_editMode.ToString
        Return Nothing

    End Function

    '*********************************************
    ' Load detail data from SP
    '*********************************************
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        ' Storing the mode here is what later tells updateDetail whether to call the add or the
        ' update procedure, so loadDetail must run before a save.
        m_editMode = editMode
        m_labTestID = nodeID
        ' Add resets the fields to blanks and Edit reads the existing row; any other mode falls
        ' through, records the error text and returns False.
        Select Case m_editMode
            Case EditModes.Add
                Return addDetail()
            Case EditModes.Edit
                Return getDetail()
        End Select

        m_lastError = "Undefined edit mode: " & m_editMode.ToString
        Return False
    End Function

    '*********************************************
    ' Initialise properties for 'Add'
    '*********************************************
    Private Function addDetail() As Boolean
        ' Dates become Nothing (Date.MinValue), Long IDs become 0, strings become empty and the
        ' Object fields become DBNull.Value, so a new record starts blank; m_modified is cleared
        ' last so these resets do not count as user edits.
        m_analysisDate = Nothing
        m_receivedDate = Nothing
        m_RALTEVIASampleTypeID = 0
        m_sampleTypeOther = ""
        m_RALTEVIABacreHortiTypeID = 0
        m_bacreHortiTypeOther = ""
        m_RALTEVIAZoneID = 0
        m_PU0BacreCropID = DBNull.Value
        m_PU0BacreCropOther = ""
        m_PU0HortiCropID = DBNull.Value
        m_PU0HortiCropOther = ""
        m_PU1BacreCropID = DBNull.Value
        m_PU1BacreCropOther = ""
        m_PU1HortiCropID = DBNull.Value
        m_PU1HortiCropOther = ""
        m_PU0CropVariety = ""
        m_PU0CropTargetYield = DBNull.Value
        m_PU0CropTargetQuality = ""
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing
        m_modified = False
        Return True
    End Function

    Private Function getDetail() As Boolean
        ' Get details from stored procedure
        Dim dt As DataTable = m_dataUtil.getData("LabTestRALTEVIA", "LabTestID", m_labTestID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        ' should be one and only one row
        If dt.Rows.Count <> 1 Then
            ' Both a missing LabTestID (0 rows) and duplicate rows (2 or more) fail here, so the
            ' field load below always reads exactly one row.
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        End If

        ' load detail
        With dt.Rows(0)
            Try
                m_analysisDate = CDate(.Item("AnalysisDate"))
                m_receivedDate = CDate(.Item("ReceivedDate"))
                ' The & "" turns a NULL column into an empty string; CLng("") then throws, so a
                ' NULL in this Long column lands in the catch below instead of loading as 0.
                m_RALTEVIASampleTypeID = CLng(.Item("RALTEVIASampleTypeID") & "")
                m_sampleTypeOther = CStr(.Item("SampleTypeOther") & "")
                m_RALTEVIABacreHortiTypeID = CLng(.Item("RALTEVIABacreHortiTypeID") & "")
                m_bacreHortiTypeOther = CStr(.Item("BacreHortiTypeOther") & "")
                ' With no & "" here, CLng on a DBNull zone column throws InvalidCastException,
                ' which also ends in the catch.
                m_RALTEVIAZoneID = CLng(.Item("RALTEVIAZoneID"))
                ' Object fields keep the column value as is, including DBNull.Value, so a NULL
                ' crop ID survives the round trip to the save.
                m_PU0BacreCropID = .Item("PU0BacreCropID")
                m_PU0BacreCropOther = CStr(.Item("PU0BacreCropOther") & "")
                m_PU0HortiCropID = .Item("PU0HortiCropID")
                m_PU0HortiCropOther = CStr(.Item("PU0HortiCropOther") & "")
                m_PU1BacreCropID = .Item("PU1BacreCropID")
                m_PU1BacreCropOther = CStr(.Item("PU1BacreCropOther") & "")
                m_PU1HortiCropID = .Item("PU1HortiCropID")
                m_PU1HortiCropOther = CStr(.Item("PU1HortiCropOther") & "")
                m_PU0CropVariety = CStr(.Item("PU0CropVariety") & "")
                m_PU0CropTargetYield = .Item("PU0CropTargetYield")
                m_PU0CropTargetQuality = CStr(.Item("PU0CropTargetQuality") & "")
                m_dateCreated = .Item("DateCreated")
                m_dateModified = .Item("DateModified")
                ' The version read here is sent back as @UpdateVer on an Edit save, so a record
                ' must be loaded through getDetail before it is updated.
                m_updateVer = .Item("UpdateVer")
                m_modified = False
                Return True
            Catch ex As Exception
                ' Any cast or missing-column error ends the load, and fields already assigned
                ' above keep their new values while m_modified stays as it was.
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try
        End With
    End Function

    '********************************************
    ' Save record
    '********************************************
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
        ' Build list of parameters
        Dim spName As String

        ' paramCount is the highest array index, not the length: Dim params(18) gives 19 slots (0
        ' to 18) for Add, and 19 gives 20 slots so Edit can add @UpdateVer at index 19.
        Dim paramCount As Integer
        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_LabTestRALTEVIA_Add"
                paramCount = 18
            Case EditModes.Edit
                spName = "sp_LabTestRALTEVIA_Update"
                paramCount = 19
            ' An unknown mode returns before validation or any database call, so nothing is sent.
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select


        ' validate data
        If Not validateDetail() Then Return False

        Dim params(paramCount) As SqlParameter
        params(0) = New SqlParameter("@LabTestID", m_labTestID)
        params(1) = New SqlParameter("@AnalysisDate", m_analysisDate)
        params(2) = New SqlParameter("@ReceivedDate", m_receivedDate)
        params(3) = New SqlParameter("@RALTEVIASampleTypeID", m_RALTEVIASampleTypeID)
        ' Free-text and optional ID fields go through DataUtil's ToNull helpers, while the dates
        ' and the Long type and zone IDs are passed straight through.
        params(4) = New SqlParameter("@SampleTypeOther", DataUtil.stringToNull(m_sampleTypeOther))
        params(5) = New SqlParameter("@RALTEVIABacreHortiTypeID", m_RALTEVIABacreHortiTypeID)
        params(6) = New SqlParameter("@BacreHortiTypeOther", DataUtil.stringToNull(m_bacreHortiTypeOther))
        params(7) = New SqlParameter("@RALTEVIAZoneID", m_RALTEVIAZoneID)
        params(8) = New SqlParameter("@PU0BacreCropID", DataUtil.IDToNull(m_PU0BacreCropID))
        params(9) = New SqlParameter("@PU0BacreCropOther", DataUtil.stringToNull(m_PU0BacreCropOther))
        params(10) = New SqlParameter("@PU0HortiCropID", DataUtil.IDToNull(m_PU0HortiCropID))
        params(11) = New SqlParameter("@PU0HortiCropOther", DataUtil.stringToNull(m_PU0HortiCropOther))
        params(12) = New SqlParameter("@PU1BacreCropID", DataUtil.IDToNull(m_PU1BacreCropID))
        params(13) = New SqlParameter("@PU1BacreCropOther", DataUtil.stringToNull(m_PU1BacreCropOther))
        params(14) = New SqlParameter("@PU1HortiCropID", DataUtil.IDToNull(m_PU1HortiCropID))
        params(15) = New SqlParameter("@PU1HortiCropOther", DataUtil.stringToNull(m_PU1HortiCropOther))
        params(16) = New SqlParameter("@PU0CropVariety", DataUtil.stringToNull(m_PU0CropVariety))
        params(17) = New SqlParameter("@PU0CropTargetYield", DataUtil.doubleToNull(m_PU0CropTargetYield))
        params(18) = New SqlParameter("@PU0CropTargetQuality", DataUtil.stringToNull(m_PU0CropTargetQuality))


        ' The shared parameters 0 to 18 match both procedures; only the update procedure receives
        ' @UpdateVer, read in getDetail, as its last parameter.
        Select Case m_editMode
            Case EditModes.Add
            Case EditModes.Edit
                params(19) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        ' run SP
        Try
            ' The caller's transaction, or Nothing, is passed on, so this save can commit or roll
            ' back with the caller's other work; a False result and a thrown exception both end as
            ' False with the reason in m_lastError.
            If m_dataUtil.executeSP(spName, params, transaction) Then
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

    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
        Return False
    End Function
    '*********************************************
    ' Perform business rule validation
    '*********************************************
    Private Function validateDetail() As Boolean
        ' validate date
        If Not m_dataUtil.validateDate(m_analysisDate, False) Then
            m_lastError = "Invalid Analysis date"
            Return False
        End If
        ' validate date
        If Not m_dataUtil.validateDate(m_receivedDate, False) Then
            m_lastError = "Invalid Received date"
            Return False
        End If
        ' validate long
        If Not m_dataUtil.validateLong(m_PU0BacreCropID, True, True) Then
            m_lastError = "PU 0 Broadacre Crop is invalid"
            Return False
        End If
        ' validate long
        If Not m_dataUtil.validateLong(m_PU0HortiCropID, True, True) Then
            m_lastError = "PU 0 Horticulture Crop is invalid"
            Return False
        End If
        ' validate long
        If Not m_dataUtil.validateLong(m_PU1BacreCropID, True, True) Then
            m_lastError = "PU 1 Broadacre Crop is invalid"
            Return False
        End If
        ' validate long
        If Not m_dataUtil.validateLong(m_PU1HortiCropID, True, True) Then
            m_lastError = "PU 1 Horticulture Crop is invalid"
            Return False
        End If
        ' validate double
        If Not m_dataUtil.validateDouble(m_PU0CropTargetYield, True, False) Then
            m_lastError = "PU 0 Crop Target Yield must not be blank"
            Return False
        End If

        Return True
    End Function


    '**************************************************************8
    ' * Must-override methods
    '*************************************************************
    Public Overrides ReadOnly Property NodeName As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property NodeKeyName As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function

    Public Overrides Function getColumnID() As String
        ' The column ID follows NodeKeyName, so both return the same value.
        Return NodeKeyName
    End Function

    Public Overrides Function getColumnName() As String
        Return ""
    End Function

    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Return Nothing
    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        ' The list columns come from defaultListColumns, so both return the same result.
        Return defaultListColumns()
    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Return Nothing
    End Function

    '*********************************************
    ' Override sort column and sort sequence
    '********************************************
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub

    '*********************************************
    ' Update data with information from imported record
    '*********************************************
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal LabTestRALTEVIA As MergeDocumentLabTestGroupLabTestLabTestRALTEVIA) As Boolean
        ' Mode and ID are stored as in loadDetail, because the updateDetail call at the end reads
        ' them to choose the procedure.
        m_editMode = editMode
        m_labTestID = nodeID
        ' In Edit mode the existing row is read first, so m_updateVer, m_dateCreated and
        ' m_dateModified hold the stored values, and the imported fields below then overwrite the
        ' data fields; a failed read stops the merge before anything is saved.
        If m_editMode = EditModes.Edit Then
            If Not getDetail() Then Return False
        End If

        ' Imported values are written straight to the fields, bypassing the property setters, so
        ' m_modified is not changed by the merge.
        m_analysisDate = LabTestRALTEVIA.AnalysisDate
        m_receivedDate = LabTestRALTEVIA.ReceivedDate
        m_RALTEVIASampleTypeID = LabTestRALTEVIA.RALTEVIASampleTypeID
        m_sampleTypeOther = LabTestRALTEVIA.SampleTypeOther
        m_RALTEVIABacreHortiTypeID = LabTestRALTEVIA.RALTEVIABacreHortiTypeID
        m_bacreHortiTypeOther = LabTestRALTEVIA.BacreHortiTypeOther
        m_RALTEVIAZoneID = LabTestRALTEVIA.RALTEVIAZoneID
        ' Only the Object-typed fields go through MergeValue with the import's matching Specified
        ' flag; the dates, Long IDs and strings are copied across as they arrive.
        m_PU0BacreCropID = MergeValue(LabTestRALTEVIA.PU0BacreCropID, LabTestRALTEVIA.PU0BacreCropIDSpecified)
        m_PU0BacreCropOther = LabTestRALTEVIA.PU0BacreCropOther
        m_PU0HortiCropID = MergeValue(LabTestRALTEVIA.PU0HortiCropID, LabTestRALTEVIA.PU0HortiCropIDSpecified)
        m_PU0HortiCropOther = LabTestRALTEVIA.PU0HortiCropOther
        m_PU1BacreCropID = MergeValue(LabTestRALTEVIA.PU1BacreCropID, LabTestRALTEVIA.PU1BacreCropIDSpecified)
        m_PU1BacreCropOther = LabTestRALTEVIA.PU1BacreCropOther
        m_PU1HortiCropID = MergeValue(LabTestRALTEVIA.PU1HortiCropID, LabTestRALTEVIA.PU1HortiCropIDSpecified)
        m_PU1HortiCropOther = LabTestRALTEVIA.PU1HortiCropOther
        m_PU0CropVariety = LabTestRALTEVIA.PU0CropVariety
        m_PU0CropTargetYield = MergeValue(LabTestRALTEVIA.PU0CropTargetYield, LabTestRALTEVIA.PU0CropTargetYieldSpecified)
        m_PU0CropTargetQuality = LabTestRALTEVIA.PU0CropTargetQuality

        ' The merge saves at once with no transaction, so it runs the same validation and add or
        ' update procedure as a normal save and returns that result.
        Return updateDetail()
    End Function
End Class

End Namespace
