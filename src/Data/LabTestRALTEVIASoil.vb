' Loads, edits, validates and saves one soil lab-test record keyed by a lab test ID, as an
' Explorer node that shows nothing in the explorer tree or list view. loadDetail sends Add mode to
' addDetail, which fills blank defaults, and sends Edit mode to getDetail, which reads exactly one
' row through m_dataUtil.getData. Property setters and mergeDetail change the private fields, and
' the setters raise m_modified only when a value's text changes. updateDetail runs validateDetail
' first and then passes all 22 fields to the add or update stored procedure. It relies on an
' earlier loadDetail or mergeDetail to set the edit mode, the key and, for Edit, the row version.
Namespace Data
''' <summary>
''' Provides access to LabTestRALTEVIASoil details
''' </summary>
Public Class LabTestRALTEVIASoil
    Inherits Explorer

#Region " Class Constructor "

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    Public Sub New()

        ' Initialise Menu Items
        InitialisePopupMenuItems()

    End Sub

    ''' <summary>
    ''' Called once from the constructor. It calls the three base-class removal helpers so that the
    ''' popup menu gets no default Add, Edit or Delete entries for this node.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()

        ' Don't add default menu items
        RemoveDefaultAddMenuItem()
        RemoveDefaultEditMenuItem()
        RemoveDefaultDeleteMenuItem()

    End Sub

#End Region

#Region " Public Properties "

    Public Overrides ReadOnly Property ID() As Integer
        Get
            ' CInt narrows the Long key to Integer. A key above 2,147,483,647 raises an
            ' OverflowException here rather than wrapping.
            Return CInt(m_labTestID)
        End Get
    End Property

    Private m_labTestID As Long
    Private m_sortColumn As String = ""
    Private m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' Every Object-typed property below follows the same pattern. The getter returns the raw
    ''' field, which may be a String, a typed database value or DBNull. The setter stores the new
    ''' value only when its text differs.
    ''' </summary>
    Public Property SampleDepthFrom() As Object
        Get
            Return m_sampleDepthFrom
        End Get
        Set(ByVal value As Object)

            ' Concatenating with "" turns Nothing and DBNull into "" before the compare. For
            ' example, DBNull to "" or the Integer 5 to the String "5" counts as no change: the
            ' field keeps its old value and m_modified stays as it was.
            If (m_sampleDepthFrom & "") <> (value & "") Then
                ' Update property
                m_sampleDepthFrom = value
                ' m_modified is set only here in the setters. addDetail and getDetail clear it, so
                ' it marks edits made since the last load.
                m_modified = True
            End If

        End Set
    End Property

    Public Property SampleDepthTo() As Object
        Get
            Return m_sampleDepthTo
        End Get
        Set(ByVal value As Object)

            If (m_sampleDepthTo & "") <> (value & "") Then
                ' Update property
                m_sampleDepthTo = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PU0PastureGrazingUseID() As Object
        Get
            Return m_PU0PastureGrazingUseID
        End Get
        Set(ByVal value As Object)

            If (m_PU0PastureGrazingUseID & "") <> (value & "") Then
                ' Update property
                m_PU0PastureGrazingUseID = value
                m_modified = True
            End If

        End Set
    End Property

    ''' <summary>
    ''' In VB the &amp; operator binds tighter than &lt;&gt;, so this unparenthesised test compares
    ''' the same two strings as the Object setters do. A Nothing value and "" are treated as equal.
    ''' </summary>
    Public Property PU0PastureGrazingUseOther() As String
        Get
            Return m_PU0PastureGrazingUseOther
        End Get
        Set(ByVal value As String)

            If m_PU0PastureGrazingUseOther & "" <> value & "" Then
                ' Update property
                m_PU0PastureGrazingUseOther = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PU0PastureTargetYield() As Object
        Get
            Return m_PU0PastureTargetYield
        End Get
        Set(ByVal value As Object)

            If (m_PU0PastureTargetYield & "") <> (value & "") Then
                ' Update property
                m_PU0PastureTargetYield = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PU0PastureTargetDSE() As Object
        Get
            Return m_PU0PastureTargetDSE
        End Get
        Set(ByVal value As Object)

            If (m_PU0PastureTargetDSE & "") <> (value & "") Then
                ' Update property
                m_PU0PastureTargetDSE = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PU0PastureLegumePercent() As Object
        Get
            Return m_PU0PastureLegumePercent
        End Get
        Set(ByVal value As Object)

            If (m_PU0PastureLegumePercent & "") <> (value & "") Then
                ' Update property
                m_PU0PastureLegumePercent = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm1BacreCropID() As Object
        Get
            Return m_PUm1BacreCropID
        End Get
        Set(ByVal value As Object)

            If (m_PUm1BacreCropID & "") <> (value & "") Then
                ' Update property
                m_PUm1BacreCropID = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm1LupinYield() As Object
        Get
            Return m_PUm1LupinYield
        End Get
        Set(ByVal value As Object)

            If (m_PUm1LupinYield & "") <> (value & "") Then
                ' Update property
                m_PUm1LupinYield = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm1LupinHIID() As Object
        Get
            Return m_PUm1LupinHIID
        End Get
        Set(ByVal value As Object)

            If (m_PUm1LupinHIID & "") <> (value & "") Then
                ' Update property
                m_PUm1LupinHIID = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm1PastureProduction() As Object
        Get
            Return m_PUm1PastureProduction
        End Get
        Set(ByVal value As Object)

            If (m_PUm1PastureProduction & "") <> (value & "") Then
                ' Update property
                m_PUm1PastureProduction = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm1PastureDSE() As Object
        Get
            Return m_PUm1PastureDSE
        End Get
        Set(ByVal value As Object)

            If (m_PUm1PastureDSE & "") <> (value & "") Then
                ' Update property
                m_PUm1PastureDSE = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm1PastureLegumePercent() As Object
        Get
            Return m_PUm1PastureLegumePercent
        End Get
        Set(ByVal value As Object)

            If (m_PUm1PastureLegumePercent & "") <> (value & "") Then
                ' Update property
                m_PUm1PastureLegumePercent = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm2BacreCropID() As Object
        Get
            Return m_PUm2BacreCropID
        End Get
        Set(ByVal value As Object)

            If (m_PUm2BacreCropID & "") <> (value & "") Then
                ' Update property
                m_PUm2BacreCropID = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm2LupinYield() As Object
        Get
            Return m_PUm2LupinYield
        End Get
        Set(ByVal value As Object)

            If (m_PUm2LupinYield & "") <> (value & "") Then
                ' Update property
                m_PUm2LupinYield = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm2LupinHIID() As Object
        Get
            Return m_PUm2LupinHIID
        End Get
        Set(ByVal value As Object)

            If (m_PUm2LupinHIID & "") <> (value & "") Then
                ' Update property
                m_PUm2LupinHIID = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm2PastureProduction() As Object
        Get
            Return m_PUm2PastureProduction
        End Get
        Set(ByVal value As Object)

            If (m_PUm2PastureProduction & "") <> (value & "") Then
                ' Update property
                m_PUm2PastureProduction = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm2PastureDSE() As Object
        Get
            Return m_PUm2PastureDSE
        End Get
        Set(ByVal value As Object)

            If (m_PUm2PastureDSE & "") <> (value & "") Then
                ' Update property
                m_PUm2PastureDSE = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property PUm2PastureLegumePercent() As Object
        Get
            Return m_PUm2PastureLegumePercent
        End Get
        Set(ByVal value As Object)

            If (m_PUm2PastureLegumePercent & "") <> (value & "") Then
                ' Update property
                m_PUm2PastureLegumePercent = value
                m_modified = True
            End If

        End Set
    End Property

    Public Property GravelPercent() As Object
        Get
            Return m_gravelPercent
        End Get
        Set(ByVal value As Object)

            If (m_gravelPercent & "") <> (value & "") Then
                ' Update property
                m_gravelPercent = value
                m_modified = True
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same text-compare pattern as the other ID properties. Whatever is stored is later checked by
    ''' validateLong and converted by longToNull in updateDetail.
    ''' </summary>
    Public Property RALTEVIASoilTextureID() As Object
        Get
            Return m_RALTEVIASoilTextureID
        End Get
        Set(ByVal value As Object)

            If (m_RALTEVIASoilTextureID & "") <> (value & "") Then
                ' Update property
                m_RALTEVIASoilTextureID = value
                m_modified = True
            End If

        End Set
    End Property

    ''' <summary>
    ''' String property. A change between Nothing and "" does not mark the object modified, because
    ''' both concatenate to "".
    ''' </summary>
    Public Property SoilColour() As String
        Get
            Return m_soilColour
        End Get
        Set(ByVal value As String)

            If m_soilColour & "" <> value & "" Then
                ' Update property
                m_soilColour = value
                m_modified = True
            End If

        End Set
    End Property

#End Region

#Region " Retrieve LabTestRALTEVIASoil Methods "

    ''' <summary>
    ''' The fields are typed Object so that they can hold DBNull, text typed by a user, or typed
    ''' column values. validateDetail checks them and the DataUtil helpers in updateDetail convert
    ''' them before saving.
    ''' </summary>
    Private m_sampleDepthFrom As Object
    Private m_sampleDepthTo As Object
    Private m_PU0PastureGrazingUseID As Object
    ''' <summary>
    ''' One of the two fields kept as String. validateDetail does not check it, and it is saved
    ''' through stringToNull.
    ''' </summary>
    Private m_PU0PastureGrazingUseOther As String
    Private m_PU0PastureTargetYield As Object
    Private m_PU0PastureTargetDSE As Object
    Private m_PU0PastureLegumePercent As Object
    Private m_PUm1BacreCropID As Object
    Private m_PUm1LupinYield As Object
    Private m_PUm1LupinHIID As Object
    Private m_PUm1PastureProduction As Object
    Private m_PUm1PastureDSE As Object
    Private m_PUm1PastureLegumePercent As Object
    Private m_PUm2BacreCropID As Object
    Private m_PUm2LupinYield As Object
    Private m_PUm2LupinHIID As Object
    Private m_PUm2PastureProduction As Object
    Private m_PUm2PastureDSE As Object
    Private m_PUm2PastureLegumePercent As Object
    Private m_gravelPercent As Object
    Private m_RALTEVIASoilTextureID As Object
    Private m_soilColour As String

    ''' <summary>
    ''' Initialise data values for form creation
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form

        ' Save params
        m_editMode = editMode
        ' Only the key and mode are stored. For every mode the method records an "Undefined edit
        ' mode" message and returns Nothing, so this node supplies no detail form of its own.
        m_labTestID = nodeID

        ' Initialise Node properties
        m_lastError = "Undefined edit mode: " & m_editMode.ToString

        ' Return form
        Return Nothing

    End Function

    ''' <summary>
    ''' Initialise object properties with values from the database
    ''' </summary>
    ''' <param name="editMode">Add/Edit  mode</param>
    ''' <param name="nodeID">Key to the LabTestRALTEVIASoil we want to retrieve</param>
    ''' <returns>True if successful else returns false (use LastError to retrieve error description)</returns>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

        ' Save params
        m_editMode = editMode
        ' The key is saved before the branch, so getDetail reads this record and a later
        ' updateDetail writes it under the same key.
        m_labTestID = nodeID

        ' Initialise Node properties
        Select Case m_editMode

            ' Add needs no database access; addDetail just resets the fields and always succeeds.
            Case EditModes.Add
                ' Initialise Node properties
                Return addDetail()

            ' Edit returns the result of getDetail. False there leaves the reason in m_lastError.
            Case EditModes.Edit
                ' Retrieve details from database
                Return getDetail()

            ' Any other mode fails here with its name in the message, and none of the fields is
            ' touched.
            Case Else
                ' Invalid edit mode
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False

        End Select

    End Function

    ''' <summary>
    ''' Resets every field for a new record and returns True without touching the database. Numeric
    ''' fields start as "" and lookup IDs start as DBNull. Both compare as "" in the setters, so
    ''' assigning either empty form later does not mark the object modified.
    ''' </summary>
    Private Function addDetail() As Boolean

        ' Initialise object properties
        m_sampleDepthFrom = ""
        m_sampleDepthTo = ""
        ' The lookup IDs start as DBNull rather than "". These are the values that validateLong
        ' and longToNull or IDToNull receive if the user never picks an entry.
        m_PU0PastureGrazingUseID = DBNull.Value
        m_PU0PastureGrazingUseOther = ""
        m_PU0PastureTargetYield = ""
        m_PU0PastureTargetDSE = ""
        m_PU0PastureLegumePercent = ""
        m_PUm1BacreCropID = DBNull.Value
        m_PUm1LupinYield = ""
        m_PUm1LupinHIID = DBNull.Value
        m_PUm1PastureProduction = ""
        m_PUm1PastureDSE = ""
        m_PUm1PastureLegumePercent = ""
        m_PUm2BacreCropID = DBNull.Value
        m_PUm2LupinYield = ""
        m_PUm2LupinHIID = DBNull.Value
        m_PUm2PastureProduction = ""
        m_PUm2PastureDSE = ""
        m_PUm2PastureLegumePercent = ""
        m_gravelPercent = ""
        m_RALTEVIASoilTextureID = DBNull.Value
        m_soilColour = ""

        ' Audit fields and the row version are cleared. Add mode never sends @UpdateVer, so
        ' Nothing is only a placeholder until a record is read.
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value
        m_updateVer = Nothing
        ' A freshly initialised record counts as unmodified until a setter changes a value.
        m_modified = False
        Return True

    End Function

    ''' <summary>
    ''' Reads the LabTestRALTEVIASoil row whose LabTestID equals m_labTestID into the fields. It
    ''' returns False with m_lastError set when the query fails, when the row count is not one, or
    ''' when a column is missing.
    ''' </summary>
    Private Function getDetail() As Boolean

        ' A Nothing table means the query itself failed, and the helper's own lastError is passed
        ' on.
        Dim tblLabTestRALTEVIASoil As DataTable = m_dataUtil.getData("LabTestRALTEVIASoil", "LabTestID", m_labTestID)

        If tblLabTestRALTEVIASoil Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        ' Exactly one row is required. For example, 0 rows gives "Unexpected number of records
        ' returned 0" and 2 duplicate rows give "... 2". Either way the fields keep their earlier
        ' values.
        If tblLabTestRALTEVIASoil.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & tblLabTestRALTEVIASoil.Rows.Count
            Return False
        End If

        ' Safe to index row 0 because the count check above guarantees exactly one row.
        Dim row As DataRow = tblLabTestRALTEVIASoil.Rows(0)

        Try
            ' Depth values, lookup IDs and GravelPercent are stored raw, so they may hold DBNull
            ' or typed numbers. Most other numeric columns are appended to "" and so are stored as
            ' text, with DBNull becoming "".
            m_sampleDepthFrom = row("SampleDepthFrom")
            m_sampleDepthTo = row("SampleDepthTo")
            m_PU0PastureGrazingUseID = row("PU0PastureGrazingUseID")
            ' Appending "" turns a DBNull column into "" before the String field receives it.
            m_PU0PastureGrazingUseOther = row("PU0PastureGrazingUseOther") & ""
            m_PU0PastureTargetYield = row("PU0PastureTargetYield") & ""
            m_PU0PastureTargetDSE = row("PU0PastureTargetDSE") & ""
            m_PU0PastureLegumePercent = row("PU0PastureLegumePercent") & ""
            m_PUm1BacreCropID = row("PUm1BacreCropID")
            m_PUm1LupinYield = row("PUm1LupinYield") & ""
            m_PUm1LupinHIID = row("PUm1LupinHIID")
            m_PUm1PastureProduction = row("PUm1PastureProduction") & ""
            m_PUm1PastureDSE = row("PUm1PastureDSE") & ""
            m_PUm1PastureLegumePercent = row("PUm1PastureLegumePercent") & ""
            m_PUm2BacreCropID = row("PUm2BacreCropID")
            m_PUm2LupinYield = row("PUm2LupinYield") & ""
            m_PUm2LupinHIID = row("PUm2LupinHIID")
            m_PUm2PastureProduction = row("PUm2PastureProduction") & ""
            m_PUm2PastureDSE = row("PUm2PastureDSE") & ""
            m_PUm2PastureLegumePercent = row("PUm2PastureLegumePercent") & ""
            m_gravelPercent = row("GravelPercent")
            m_RALTEVIASoilTextureID = row("RALTEVIASoilTextureID")
            m_soilColour = row("SoilColour") & ""

            ' The following fields are required by all objects but may not be in the view
            ' so we initialise them directly from the record
            m_dateCreated = row("DateCreated")
            m_dateModified = row("DateModified")
            m_updateVer = row("UpdateVer")
            ' Cleared last, so values just read from the database do not count as user edits.
            m_modified = False

            Return True

        Catch ex As Exception
            ' Indexing a DataRow with an unknown column name throws, and the message is reported
            ' here. Fields assigned before the failing column keep their new values.
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try

    End Function

#End Region

#Region " Update Method "

    ''' <summary>
    ''' Update object properties to the database
    ''' </summary>
    ''' <returns>True if successful else return false (use LastError to retrieve error description)</returns>
    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        ' Adjust the following values as required:-
        Dim spName As String            ' Name of the stored procedure to be executed
        ' The value is used as the upper bound of the params array, and VB arrays run from 0 to
        ' that bound. For example, a bound of 22 gives 23 slots, 0 to 22.
        Dim spNumParams As Integer      ' Number of parameters expected by the stored procedure

        ' The mode chooses both the procedure and the array size. Add uses slots 0 to 22; Edit
        ' uses slots 0 to 23, with the extra slot for @UpdateVer.
        Select Case m_editMode
            Case EditModes.Add
                ' Add LabTestRALTEVIASoil
                spName = "sp_LabTestRALTEVIASoil_Add"
                spNumParams = 22

            Case EditModes.Edit
                ' Update LabTestRALTEVIASoil
                spName = "sp_LabTestRALTEVIASoil_Update"
                spNumParams = 23

            Case Else
                ' An unknown mode fails before validation, so no parameters are built and no
                ' procedure runs.
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        ' Validate object properties
        If validateDetail() = False Then
            ' validateDetail has already set m_lastError to the first invalid field, and nothing
            ' is sent to the database.
            Return False
        End If

        ' Create parameters
        Dim params(spNumParams) As SqlClient.SqlParameter
        ' Slots 0 to 22 are filled in both modes. The parameter names here are what the stored
        ' procedures receive, so renaming one without changing the procedure would fail the call.
        params(0) = New SqlClient.SqlParameter("@LabTestID", m_labTestID)
        ' doubleToNull receives the raw Object field, which may be "", DBNull or a number, and the
        ' value it returns becomes the parameter value.
        params(1) = New SqlClient.SqlParameter("@SampleDepthFrom", DataUtil.doubleToNull(m_sampleDepthFrom))
        params(2) = New SqlClient.SqlParameter("@SampleDepthTo", DataUtil.doubleToNull(m_sampleDepthTo))
        ' This ID and RALTEVIASoilTextureID go through longToNull, while the crop and LupinHI IDs
        ' below go through IDToNull. A field moved between these groups changes helper.
        params(3) = New SqlClient.SqlParameter("@PU0PastureGrazingUseID", DataUtil.longToNull(m_PU0PastureGrazingUseID))
        params(4) = New SqlClient.SqlParameter("@PU0PastureGrazingUseOther", DataUtil.stringToNull(m_PU0PastureGrazingUseOther))
        params(5) = New SqlClient.SqlParameter("@PU0PastureTargetYield", DataUtil.doubleToNull(m_PU0PastureTargetYield))
        params(6) = New SqlClient.SqlParameter("@PU0PastureTargetDSE", DataUtil.doubleToNull(m_PU0PastureTargetDSE))
        params(7) = New SqlClient.SqlParameter("@PU0PastureLegumePercent", DataUtil.doubleToNull(m_PU0PastureLegumePercent))
        params(8) = New SqlClient.SqlParameter("@PUm1BacreCropID", DataUtil.IDToNull(m_PUm1BacreCropID))
        params(9) = New SqlClient.SqlParameter("@PUm1LupinYield", DataUtil.doubleToNull(m_PUm1LupinYield))
        params(10) = New SqlClient.SqlParameter("@PUm1LupinHIID", DataUtil.IDToNull(m_PUm1LupinHIID))
        params(11) = New SqlClient.SqlParameter("@PUm1PastureProduction", DataUtil.doubleToNull(m_PUm1PastureProduction))
        params(12) = New SqlClient.SqlParameter("@PUm1PastureDSE", DataUtil.doubleToNull(m_PUm1PastureDSE))
        params(13) = New SqlClient.SqlParameter("@PUm1PastureLegumePercent", DataUtil.doubleToNull(m_PUm1PastureLegumePercent))
        params(14) = New SqlClient.SqlParameter("@PUm2BacreCropID", DataUtil.IDToNull(m_PUm2BacreCropID))
        params(15) = New SqlClient.SqlParameter("@PUm2LupinYield", DataUtil.doubleToNull(m_PUm2LupinYield))
        params(16) = New SqlClient.SqlParameter("@PUm2LupinHIID", DataUtil.IDToNull(m_PUm2LupinHIID))
        params(17) = New SqlClient.SqlParameter("@PUm2PastureProduction", DataUtil.doubleToNull(m_PUm2PastureProduction))
        params(18) = New SqlClient.SqlParameter("@PUm2PastureDSE", DataUtil.doubleToNull(m_PUm2PastureDSE))
        params(19) = New SqlClient.SqlParameter("@PUm2PastureLegumePercent", DataUtil.doubleToNull(m_PUm2PastureLegumePercent))
        params(20) = New SqlClient.SqlParameter("@GravelPercent", DataUtil.doubleToNull(m_gravelPercent))
        params(21) = New SqlClient.SqlParameter("@RALTEVIASoilTextureID", DataUtil.longToNull(m_RALTEVIASoilTextureID))
        ' Index 22 is the last slot in the Add array, so the Add path is fully filled at this
        ' point.
        params(22) = New SqlClient.SqlParameter("@SoilColour", DataUtil.stringToNull(m_soilColour))

        Select Case m_editMode
            ' Add needs no row version, and its array has no slot 23.
            Case EditModes.Add

            ' Only the Edit array, declared with bound 23, has room for slot 23. It carries the
            ' UpdateVer read by getDetail, or Nothing if no row was read.
            Case EditModes.Edit
                ' Add Update Version
                params(23) = New SqlClient.SqlParameter("@UpdateVer", m_updateVer)

        End Select

        ' Execute the stored procedure
        Try
            ' The transaction argument is passed through unchanged, so callers can include this
            ' save in a larger transaction. The default Nothing is passed when they do not.
            If m_dataUtil.executeSP(spName, params, transaction) Then
                ' Success
                Return True
            Else
                ' Failure (LastError holds reason)
                m_lastError = m_dataUtil.lastError
                ' A False result from executeSP is reported with the helper's own message, not a
                ' local one.
                Return False
            End If

        Catch ex As Exception
            ' Exceptions thrown while executing are caught and returned as False, so callers only
            ' need to check the result and LastError.
            m_lastError = ex.Message
            Return False
        End Try

    End Function

#End Region

#Region " Delete Method "

    ''' <summary>
    ''' Delete records from the database
    ''' </summary>
    ''' <returns>True if successful else return false (use LastError to retrieve error description)</returns>
    ''' <remarks>Method to delete a LabTestRALTEVIASoil is UnSupported</remarks>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        ' Delete NOT implemented for LabTestRALTEVIASoil
        Return False

    End Function

#End Region

#Region " Validation "

    ''' <summary>
    ''' Ensure object properties are valid
    ''' </summary>
    ''' <returns>True if successful else return false (use LastError to retrieve error description)</returns>
    Private Function validateDetail() As Boolean

        ' The checks run in a fixed order and stop at the first failure. For example, if both
        ' SampleDepthTo and GravelPercent are invalid, only "SampleDepthTo is invalid" is
        ' reported. All 20 calls pass the same two True flags.
        If m_dataUtil.validateDouble(m_sampleDepthFrom, True, True) = False Then
            m_lastError = "SampleDepthFrom is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_sampleDepthTo, True, True) = False Then
            m_lastError = "SampleDepthTo is invalid"
            Return False
        End If

        ' Lookup IDs are checked with validateLong. Several messages drop the "ID" suffix;
        ' RALTEVIASoilTextureID keeps it.
        If m_dataUtil.validateLong(m_PU0PastureGrazingUseID, True, True) = False Then
            m_lastError = "PU0PastureGrazingUse is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PU0PastureTargetYield, True, True) = False Then
            m_lastError = "PU0PastureTargetYield is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PU0PastureTargetDSE, True, True) = False Then
            m_lastError = "PU0PastureTargetDSE is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PU0PastureLegumePercent, True, True) = False Then
            m_lastError = "PU0PastureLegumePercent is invalid"
            Return False
        End If

        ' The messages write PUm1 as "PU-1" and PUm2 as "PU-2". Callers that match on the text
        ' must use these forms.
        If m_dataUtil.validateLong(m_PUm1BacreCropID, True, True) = False Then
            m_lastError = "PU-1BacreCrop is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PUm1LupinYield, True, True) = False Then
            m_lastError = "PU-1LupinYield is invalid"
            Return False
        End If

        If m_dataUtil.validateLong(m_PUm1LupinHIID, True, True) = False Then
            m_lastError = "PU-1LupinHI is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PUm1PastureProduction, True, True) = False Then
            m_lastError = "PU-1PastureProduction is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PUm1PastureDSE, True, True) = False Then
            m_lastError = "PU-1PastureDSE is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PUm1PastureLegumePercent, True, True) = False Then
            m_lastError = "PU-1PastureLegumePercent is invalid"
            Return False
        End If

        If m_dataUtil.validateLong(m_PUm2BacreCropID, True, True) = False Then
            m_lastError = "PU-2BacreCrop is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PUm2LupinYield, True, True) = False Then
            m_lastError = "PU-2LupinYield is invalid"
            Return False
        End If

        If m_dataUtil.validateLong(m_PUm2LupinHIID, True, True) = False Then
            m_lastError = "PU-2LupinHI is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PUm2PastureProduction, True, True) = False Then
            m_lastError = "PU-2PastureProduction is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PUm2PastureDSE, True, True) = False Then
            m_lastError = "PU-2PastureDSE is invalid"
            Return False
        End If

        If m_dataUtil.validateDouble(m_PUm2PastureLegumePercent, True, True) = False Then
            m_lastError = "PU-2PastureLegumePercent is invalid"
            Return False
        End If

        ' GravelPercent is stored raw by getDetail, so here it may be a typed number or DBNull
        ' rather than text.
        If m_dataUtil.validateDouble(m_gravelPercent, True, True) = False Then
            m_lastError = "GravelPercent is invalid"
            Return False
        End If

        If m_dataUtil.validateLong(m_RALTEVIASoilTextureID, True, True) = False Then
            m_lastError = "RALTEVIASoilTextureID is invalid"
            Return False
        End If

        ' Reached only when all 20 numeric and ID fields pass. The two String fields,
        ' PU0PastureGrazingUseOther and SoilColour, are never checked here.
        Return True

    End Function

#End Region

#Region " Parent / Child Management "

    ''' <summary>
    ''' Name of this node displayed in the explorer tree
    ''' </summary>
    ''' <remarks>LabTestRALTEVIASoil Object is invisible to Explorer</remarks>
    Public Overrides ReadOnly Property NodeName() As String
        Get
            ' LabTestRALTEVIASoil Object is invisible - name is not required
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Key Column Name to use when refreshing this node in the Explorer
    ''' </summary>
    ''' <remarks>LabTestRALTEVIASoil Object is invisible to Explorer</remarks>
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            ' LabTestRALTEVIASoil Object is invisible - name is not required
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Return a list of Child Nodes linked to this Parent node
    ''' </summary>
    ''' <returns>List of Child Nodes</returns>
    ''' <remarks>LabTestRALTEVIASoil Object does not have child nodes</remarks>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer

        ' No children
        Return Nothing

    End Function

    ''' <summary>
    ''' Return the list column name for the specified ID
    ''' </summary>
    ''' <returns>List column name</returns>
    ''' <remarks>LabTestRALTEVIASoil Object is invisible</remarks>
    Public Overrides Function getColumnID() As String

        ' LabTestRALTEVIASoil Object is invisible - name is not required
        Return Me.NodeKeyName

    End Function

    ''' <summary>
    ''' Return the list column name for the specified Name
    ''' </summary>
    ''' <returns>List column name</returns>
    ''' <remarks>LabTestRALTEVIASoil Object is invisible</remarks>
    Public Overrides Function getColumnName() As String
        ' LabTestRALTEVIASoil Object is invisible - name is not required
        Return ""

    End Function

#End Region

#Region " ListView Details Support "

    ''' <summary>
    ''' Initialise list of columns available for display in Detail View
    ''' </summary>
    ''' <returns>Collection of Columns</returns>
    ''' <remarks>LabTestRALTEVIASoil Object is invisible to Explorer ListView</remarks>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

        ' LabTestRALTEVIASoil object will not appear in the Explorer list
        Return Nothing

    End Function

    ''' <summary>
    ''' Returns defaultListColumns, which is Nothing for this node, so there are no list columns
    ''' either way.
    ''' </summary>
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection

        Return defaultListColumns()

    End Function

    ''' <summary>
    ''' Column changes are ignored because this node has no list view.
    ''' </summary>
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

        ' Ignore

    End Sub

    ''' <summary>
    ''' Return a recordset for the Explorer ListView 
    ''' </summary>
    ''' <param name="ExplorerFilter">Filter definition to be applied to the records returned by this query (null = Return all records)</param>
    ''' <returns>DataTable containing rows rto be displayed in the Explorer ListView</returns>
    ''' <remarks>LabTestRALTEVIASoil Object is invisible to Explorer ListView</remarks>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable

        ' LabTestRALTEVIASoil object will not appear in the Explorer list
        Return Nothing

    End Function

    ''' <summary>
    ''' Update sort column and display records
    ''' </summary>
    ''' <param name="sortColumn">Column to be used in "sort by" clause</param>
    ''' <param name="sortSequence">Sort sequence (Ascending / Descending)</param>
    ''' <remarks>LabTestRALTEVIASoil Object is invisible to Explorer ListView</remarks>
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

        ' LabTestRALTEVIASoil object will not appear in the Explorer list

    End Sub

#End Region

    ''' <summary>
    ''' Applies one merge record. It stores the mode and key, loads the existing row in Edit mode,
    ''' overwrites all 22 fields from the merge data, and then saves through updateDetail. The
    ''' result is True only if the load, validation and stored procedure all succeed.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, ByVal LabTestRALTEVIASoil As MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil) As Boolean

        ' Save params
        m_editMode = editMode
        ' The key must be set before getDetail, which uses it as the LabTestID filter.
        m_labTestID = nodeID

        ' If we are editing this record need to load it first
        If m_editMode = EditModes.Edit Then
            ' Loading first in Edit mode supplies the UpdateVer that updateDetail sends. In Add
            ' mode no load or reset happens, but all 22 fields are still assigned below.
            If getDetail() = False Then
                ' A failed load stops the merge before any field changes, with getDetail's message
                ' in m_lastError.
                Return False
            End If
        End If

        ' Initialise object properties from merge data
        m_sampleDepthFrom = MergeValue(LabTestRALTEVIASoil.SampleDepthFrom, LabTestRALTEVIASoil.SampleDepthFromSpecified)
        m_sampleDepthTo = MergeValue(LabTestRALTEVIASoil.SampleDepthTo, LabTestRALTEVIASoil.SampleDepthToSpecified)
        m_PU0PastureGrazingUseID = MergeValue(LabTestRALTEVIASoil.PU0PastureGrazingUseID, LabTestRALTEVIASoil.PU0PastureGrazingUseIDSpecified)
        ' The text fields have no Specified flag and are copied as they are, so a Nothing in the
        ' merge data replaces the stored text.
        m_PU0PastureGrazingUseOther = LabTestRALTEVIASoil.PU0PastureGrazingUseOther
        m_PU0PastureTargetYield = MergeValue(LabTestRALTEVIASoil.PU0PastureTargetYield, LabTestRALTEVIASoil.PU0PastureTargetYieldSpecified)
        m_PU0PastureTargetDSE = MergeValue(LabTestRALTEVIASoil.PU0PastureTargetDSE, LabTestRALTEVIASoil.PU0PastureTargetDSESpecified)
        m_PU0PastureLegumePercent = MergeValue(LabTestRALTEVIASoil.PU0PastureLegumePercent, LabTestRALTEVIASoil.PU0PastureLegumePercentSpecified)
        m_PUm1BacreCropID = MergeValue(LabTestRALTEVIASoil.PUm1BacreCropID, LabTestRALTEVIASoil.PUm1BacreCropIDSpecified)
        m_PUm1LupinYield = MergeValue(LabTestRALTEVIASoil.PUm1LupinYield, LabTestRALTEVIASoil.PUm1LupinYieldSpecified)
        m_PUm1LupinHIID = MergeValue(LabTestRALTEVIASoil.PUm1LupinHIID, LabTestRALTEVIASoil.PUm1LupinHIIDSpecified)
        m_PUm1PastureProduction = MergeValue(LabTestRALTEVIASoil.PUm1PastureProduction, LabTestRALTEVIASoil.PUm1PastureProductionSpecified)
        m_PUm1PastureDSE = MergeValue(LabTestRALTEVIASoil.PUm1PastureDSE, LabTestRALTEVIASoil.PUm1PastureDSESpecified)
        m_PUm1PastureLegumePercent = MergeValue(LabTestRALTEVIASoil.PUm1PastureLegumePercent, LabTestRALTEVIASoil.PUm1PastureLegumePercentSpecified)
        m_PUm2BacreCropID = MergeValue(LabTestRALTEVIASoil.PUm2BacreCropID, LabTestRALTEVIASoil.PUm2BacreCropIDSpecified)
        m_PUm2LupinYield = MergeValue(LabTestRALTEVIASoil.PUm2LupinYield, LabTestRALTEVIASoil.PUm2LupinYieldSpecified)
        m_PUm2LupinHIID = MergeValue(LabTestRALTEVIASoil.PUm2LupinHIID, LabTestRALTEVIASoil.PUm2LupinHIIDSpecified)
        m_PUm2PastureProduction = MergeValue(LabTestRALTEVIASoil.PUm2PastureProduction, LabTestRALTEVIASoil.PUm2PastureProductionSpecified)
        m_PUm2PastureDSE = MergeValue(LabTestRALTEVIASoil.PUm2PastureDSE, LabTestRALTEVIASoil.PUm2PastureDSESpecified)
        m_PUm2PastureLegumePercent = MergeValue(LabTestRALTEVIASoil.PUm2PastureLegumePercent, LabTestRALTEVIASoil.PUm2PastureLegumePercentSpecified)
        m_gravelPercent = MergeValue(LabTestRALTEVIASoil.GravelPercent, LabTestRALTEVIASoil.GravelPercentSpecified)
        m_RALTEVIASoilTextureID = MergeValue(LabTestRALTEVIASoil.RALTEVIASoilTextureID, LabTestRALTEVIASoil.RALTEVIASoilTextureIDSpecified)
        ' SoilColour is copied directly like the other text field and is not checked by
        ' validateDetail.
        m_soilColour = LabTestRALTEVIASoil.SoilColour

        ' Save object
        Return updateDetail()

    End Function

End Class
End Namespace
