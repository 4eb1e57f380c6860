' Loads one LabTest row into private fields, tracks edits through property setters that set
' m_modified, and writes changes back through add or update stored procedures. The result source
' chosen at construction decides which popup menu items appear, which list view and columns are
' used, and which column names a row. A key column set through KeyColumn decides how a new record
' is parented and which setters accept changes. Other routines export a record and its analytes to
' an XML LDF file, merge a record from an incoming document, and walk lab tests and
' recommendations recursively to collect paddock section IDs.
Imports System.Data.SqlClient
Imports SoilMate.LabTest
Imports System.Xml
Imports SoilMate.Data.DataUtil

Namespace Data
Partial Public Class LabTest
    Inherits Explorer
    Implements IGetPaddockSections

    ''' <summary>
    ''' Members are stored by ordinal in ResultSourceID (see addDetail). The constructor's choice
    ''' also drives menus, list views and columns, so reordering members changes both saved data and
    ''' behaviour.
    ''' </summary>
    Public Enum ResultSources
        RALTEVIA
        Vendor
        SoilMate
    End Enum

#Region "Class Level variables, types and objects"
    ''' <summary>
    ''' Shadows the base KeyCols. Numbering starts at 1, so the default value 0 is not a defined
    ''' member and marks an object with no parent key. That is what m_keyCol holds after
    ''' New(ResultSource).
    ''' </summary>
    Shadows Enum KeyCols
        LabTestGroupID = 1
        PaddockSectionID = 2
        LabTestID = 3
    End Enum
    ''' <summary>
    ''' Parent key kind for list queries and new records. addDetail and the LabTestGroupID and
    ''' PaddockSectionID setters read it to decide what may change.
    ''' </summary>
    Protected m_keyCol As KeyCols

    ''' <summary>
    ''' Default list ordering passed to the list view in getListRows. updateSortColumn is an empty
    ''' stub here, so these values stay in force.
    ''' </summary>
    Protected m_sortColumn As String = "DateCreated"
    Protected m_sortSequence As SortSequences = SortSequences.Descending
    Private m_ref_Lab As Linq.Ref_Lab = Nothing

    Private m_labTestID As Integer
    Private m_labTestGroupID As Integer
    ''' <summary>
    ''' Object rather than Integer so it can hold DBNull when the test hangs off a group rather than
    ''' a paddock section. It is passed through intToNull on save.
    ''' </summary>
    Private m_paddockSectionID As Object
    Private m_sequence As Integer
    Private m_testTypeID As Integer
    Private m_reportRef As String
    Private m_sampleBagRef As String
    Private m_sampleDate As Date
    ''' <summary>
    ''' This and the other Object-typed date and coordinate fields hold DBNull for no value.
    ''' addDetail sets them that way, and getDetail reads them raw from the row.
    ''' </summary>
    Private m_plantingDate As Object
    Private m_cropID As Integer
    Private m_cropOther As String
    Private m_cropVariety As String
    Private m_growthStageID As Integer
    Private m_growthStageOther As String
    ''' <summary>
    ''' Sent only when adding. In edit mode updateDetail sends m_updateVer in the same parameter
    ''' slot instead.
    ''' </summary>
    Private m_uniqueRefLocal As Guid
    Private m_dateCreated As Object
    Private m_dateModified As Object
    ''' <summary>
    ''' Row-version value from the database, sent back as a Timestamp parameter when updating.
    ''' </summary>
    Private m_updateVer As Object
    Private m_resultSourceID As Integer
    Private m_barcode As String
    Private m_analysisDate As Object
    Private m_receivedDate As Object
    Private m_lab_LatitudeGPS As String
    Private m_lab_LongitudeGPS As String
    Private m_lab_Altitude As String
    Private m_lab_GridReference As String
    Private m_latitudeGPS As Object
    Private m_longitudeGPS As Object
    ''' <summary>
    ''' Held in m_testTestType, which loadDetail resets to Invalid on every load.
    ''' </summary>
    Enum TestTypeTypes
        RALTEVIAPlant
        RALTEVIASoil
        Invalid
        SoilMate
    End Enum
    Private m_testTestType As TestTypeTypes
    ''' <summary>
    ''' Associated sub-records filled by getDetailAssociated. Each is Nothing when its own load
    ''' fails.
    ''' </summary>
    Private m_labTestRALTEVIA As LabTestRALTEVIA
    Private m_labTestRALTEVIASoil As LabTestRALTEVIASoil
    Private m_labTestRALTEVIAPlant As LabTestRALTEVIAPlant
    Private m_resultSource As ResultSources

#End Region

#Region " Class - Public Interface "
#Region "Constructort and Initialisation"
    ''' <summary>
    ''' Unkeyed construction: KeyColumn is not called, so addDetail cannot be used until it is.
    ''' </summary>
    Public Sub New(ResultSource As ResultSources)
        m_keyCol = Nothing
        ' Set before InitialisePopupMenuItems, which reads it to choose menu entries.
        m_resultSource = ResultSource
        InitialisePopupMenuItems()
    End Sub
    ''' <summary>
    ''' Keyed construction that always uses the RALTEVIA result source, whatever list the caller
    ''' wants.
    ''' </summary>
    Public Sub New(KeyCol As KeyCols, KeyID As Long)
        ' KeyColumn throws on an undefined key before any other state is set.
        KeyColumn(KeyCol, KeyID)

        'Support for legacy code

        m_resultSource = ResultSources.RALTEVIA
        ' Menu building comes last because it depends on m_resultSource.
        InitialisePopupMenuItems()
    End Sub
    ''' <summary>
    ''' Keyed construction with an explicit source. getListRows then picks the view for that source.
    ''' </summary>
    Public Sub New(ResultSource As ResultSources, KeyCol As KeyCols, KeyID As Long)
        'Support for legacy code
        KeyColumn(KeyCol, KeyID)
        m_resultSource = ResultSource
        InitialisePopupMenuItems()
    End Sub
    ''' <summary>
    ''' Validates and stores the parent key. m_keyColumn is passed to getData as a column name when
    ''' listing, so the enum member names must match database column names. Example:
    ''' KeyColumn(KeyCols.PaddockSectionID, 42) sets m_keyColumn to "PaddockSectionID" and m_keyID
    ''' to 42.
    ''' </summary>
    Public Sub KeyColumn(KeyCol As KeyCols, KeyID As Long)
        ' Any integer can be cast to KeyCols at compile time, so this run-time check is what
        ' rejects values such as 0 or 4.
        If Not System.Enum.IsDefined(GetType(KeyCols), KeyCol) Then
            Throw New InvalidKeyColumnException(KeyCol)
        End If

        m_keyCol = KeyCol
        m_keyColumn = KeyCol.ToString
        m_keyID = KeyID
    End Sub
    ''' <summary>
    ''' Adds the node's right-click entries after removing the base default Add entry.
    ''' </summary>
    Protected Sub InitialisePopupMenuItems()

        'Remove the default new menu option
        RemoveDefaultAddMenuItem()


        Dim executingAssembly As System.Reflection.Assembly
        executingAssembly = System.Reflection.Assembly.GetExecutingAssembly

        'Add sub-class specific menu items

        'If not a SoilMate node then add menu 'Move Lab Test'
        If m_resultSource <> ResultSources.SoilMate Then
            ' Offered for every source except SoilMate, the opposite of the Attach entry below.
            m_popupMenuItemCollection.Add(New PopupMenuItem("Move Lab Test",
                                     AddressOf moveLabTest,
                                     False, False, True, False,
                                     g_iconMove))
        End If

        ' Attach is offered only on SoilMate-source nodes.
        If m_resultSource = ResultSources.SoilMate Then
            m_popupMenuItemCollection.Add(New PopupMenuItem("Attach Pre-logged Lab Test",
                                        AddressOf executeAttachLabTestPrelogged,
                                        False, False, True, False,
                                        g_iconLink, True))
        End If
        ' Detach and LDF export are gated by licence flags rather than by source. For Detach, the
        ' final constructor flag is True exactly when the source is not SoilMate.
        If g_currentUserLicenceDetail.ShowSMEA Then
            m_popupMenuItemCollection.Add(New PopupMenuItem("Detach Pre-logged Lab Test",
                                       AddressOf executeDetachLabTestPrelogged,
                                       False, False, True, False,
                                       g_iconLinkbreak, True, False, False, m_resultSource <> ResultSources.SoilMate))
        End If

        ' The export entry is shown only when the licence's ShowTest flag is set.
        If g_currentUserLicenceDetail.ShowTest Then
            m_popupMenuItemCollection.Add(New PopupMenuItem("Make SoilMate LDF",
                                         AddressOf makeSoilMateLDF,
                                         False, False, True, False,
                                         g_iconXml))
        End If


    End Sub

    ''' <summary>
    ''' Opens the move wizard for the selected node, giving it a fresh LabTest of the same source.
    ''' The form is disposed once the modal dialog closes.
    ''' </summary>
    Private Sub moveLabTest(ExplorerNode As Explorer, NodeID As Integer)
        Dim frm As frmWizardRecommendationMove

        frm = New frmWizardRecommendationMove(New LabTest(m_resultSource), NodeID, 0)

        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Attaches a pre-logged lab test to the selected node only after confirming none is attached
    ''' yet. A Nothing table means the lookup failed; an empty one means the test is free.
    ''' </summary>
    Private Sub executeAttachLabTestPrelogged(ExplorerNode As Explorer, NodeID As Integer)

        Dim labTestPrelogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        Dim dt As DataTable

        dt = labTestPrelogged.getLabTest(NodeID)

        If dt Is Nothing Then
            MessageBox.Show("Error getting associated Lab Test Pre-logged details - " & labTestPrelogged.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' A non-empty table means an association already exists, so a second attach is refused.
        If dt.Rows.Count > 0 Then
            MessageBox.Show("Lab Test already associated Pre-logged Lab Test", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Loaded with the SoilMate source whatever this node's source is; the Attach entry only
        ' appears on SoilMate nodes.
        Dim labTest As New LabTest(ResultSources.SoilMate)

        ' Stops on a load failure, so AttachLabTest never receives a test with unloaded fields.
        If Not labTest.loadDetail(EditModes.Edit, NodeID) Then
            MessageBox.Show("Error loading Lab Test details - " & labTest.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        LabTestPreloggedUtil.AttachLabTest(0, labTest)

    End Sub

    ''' <summary>
    ''' Mirror of the attach routine. It requires at least one association and detaches every linked
    ''' pre-logged row, so a test linked several times is fully cleared.
    ''' </summary>
    Private Sub executeDetachLabTestPrelogged(ExplorerNode As Explorer, NodeID As Integer)

        Dim labTestPrelogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        Dim dr As DataRow
        Dim dt As DataTable

        dt = labTestPrelogged.getLabTest(NodeID)

        If dt Is Nothing Then
            MessageBox.Show("Error getting associated Lab Test Pre-logged details - " & labTestPrelogged.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' No associated rows means there is nothing to detach; the user is told and nothing
        ' changes.
        If dt.Rows.Count = 0 Then
            MessageBox.Show("Lab Test not associated Pre-logged Lab Test", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        For Each dr In dt.Rows
            LabTestPreloggedUtil.DetachLabTest(dr("LabTestPreloggedID"))
        Next

    End Sub
    ''' <summary>
    ''' Builds a one-test LDF document from the selected node and saves it as XML where the user
    ''' chooses. The header fields are fixed literals.
    ''' </summary>
    Private Sub makeSoilMateLDF(ExplorerNode As Explorer, NodeID As Integer)
        Dim labResultSoilMate As New LabResultSoilMate
        labResultSoilMate.Orgin = "SoilMate"
        labResultSoilMate.TargetApp = "SoilMate"
        labResultSoilMate.Version = "1"
        labResultSoilMate.LabID = "1"
        ' ReDim (0) gives a one-element array for the single exported test.
        ReDim labResultSoilMate.LabTest(0)
        ' getSoilMateLDF reloads this instance's own fields for NodeID, replacing any record
        ' loaded before. On failure it returns Nothing and leaves the reason in LastError.
        labResultSoilMate.LabTest(0) = getSoilMateLDF(NodeID)
        If labResultSoilMate.LabTest(0) Is Nothing Then
            MessageBox.Show("Error loading Lab Test details - " & LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog
        Dim dResult As DialogResult
        Dim fileName As String
        With saveFileDialog1
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "SoilMate LDF Format|*.xml"
            .FilterIndex = 1
            ' Starts in the last folder used, read from the per-user VB settings store, falling
            ' back to the Personal (documents) folder.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "SoilMateLDF", System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate LDF file selection"

            ' The result and file name are captured before Dispose so they stay usable after the
            ' dialog is released.
            dResult = .ShowDialog()
            fileName = .FileName
            .Dispose()
        End With

        If dResult = DialogResult.OK Then

            ' Remembers the chosen folder for the next export.
            SaveSetting(ApplicationTitle, "System", "SoilMateLDF", System.IO.Path.GetDirectoryName(fileName))

            Dim fs As System.IO.FileStream = Nothing
            Try
                ' FileMode.Create truncates an existing file. The dialog's OverwritePrompt has
                ' already asked the user.
                fs = New System.IO.FileStream(fileName, System.IO.FileMode.Create)

                ' The serializer is built from the runtime type, so the XML follows the public
                ' members of the document object.
                Dim ser As New System.Xml.Serialization.XmlSerializer(labResultSoilMate.GetType())

                ser.Serialize(fs, labResultSoilMate)
            Catch ex As Exception
                ' Any error creating or serializing is reported. Return inside Catch still runs
                ' Finally, so the stream is closed.
                MsgBox("Error saving SoilMate LDF to file " & fileName & vbCrLf &
                       "Error: " & ex.Message)
                Return
            Finally
                If Not fs Is Nothing Then fs.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Loads the record into this object's fields and maps it to an LDF lab test, returning Nothing
    ''' if the row cannot be loaded. Business and adviser details come from the farm chain when a
    ''' paddock section is set, and from fixed text otherwise.
    ''' </summary>
    Public Function getSoilMateLDF(labTestID As Long) As LabResultSoilMateLabTest


        ' getDetail reads m_labTestID, so it must be set first.
        m_labTestID = labTestID

        If Not getDetail() Then
            Return Nothing
        End If

        Dim labTest As New LabResultSoilMateLabTest

        'Need paddock section details for Business and Adviser info
        If isBlank(m_paddockSectionID) Then
            ' Without a paddock section there is no farm to read, so fixed literal values fill the
            ' business and adviser fields.
            labTest.SubTradingNameAndTown = "Test Trading Name And Town"
            labTest.AdviserName = "A Test Adviser"
            labTest.AdviserEmail = "adviser@noemail.com"
        Else
            ' Each level's loaded detail supplies the parent ID for the next: section to zone,
            ' zone to paddock, paddock to farm, farm to organisation.
            Dim section As New PaddockSection
            section.loadDetail(EditModes.Edit, m_paddockSectionID)
            Dim zone As New ManagementZone
            zone.loadDetail(EditModes.Edit, section.ManagementZoneID)
            Dim paddock As New Paddock
            paddock.loadDetail(EditModes.Edit, zone.PaddockID)
            Dim farm As New Farm
            farm.loadDetail(EditModes.Edit, paddock.FarmID)
            Dim organisation As New Organisation
            organisation.loadDetail(EditModes.Edit, farm.OrganisationID)
            ' The trading text is the organisation name plus the farm contact's address, joined by
            ' a comma and space. The adviser name is written surname first.
            labTest.SubTradingNameAndTown = organisation.OrganisationName & ", " & farm.Contact.Address
            labTest.AdviserName = farm.Contact.Surname & ", " & farm.Contact.FirstName
            labTest.AdviserEmail = farm.Contact.Email
        End If

        ' This test is also True for Nothing, because VB string comparison treats Nothing as an
        ' empty string.
        If m_barcode = "" Then
            ' The fallback barcode is the time to the second on the 24-hour clock (HH), so 14:05
            ' and 02:05 give different codes, as do two exports in the same minute.
            labTest.SampleBarCode = Now.ToString("yyMMddHHmmss")
        Else
            labTest.SampleBarCode = m_barcode
        End If
        ' The account name and codes are fixed. The purchase-order number is today's six-digit
        ' year, month and day.
        labTest.TradingACName = "Greenfield Soil Services"
        labTest.PurchaseOrderNo = Now.ToString("yyMMdd")
        labTest.LabReportNo = m_reportRef
        labTest.SamplingDate = m_sampleDate
        ' The analysis date reuses the sample date and the received date is today, rather than the
        ' stored AnalysisDate or ReceivedDate.
        labTest.AnalysisDate = m_sampleDate
        labTest.ReceivedDate = Now.Date
        labTest.NMSTestCode = "S0001"
        labTest.LabTestCode = "Soil"
        labTest.TestTypeID = m_testTypeID
        ' Analyte rows for this test are listed through a LabTestAnalyte node keyed by LabTestID.
        Dim lta As New LabTestAnalyte(LabTestAnalyte.KeyCols.LabTestID, m_labTestID)
        Dim dtb As DataTable
        dtb = lta.getListRows()
        ' Sized to the row count. With no rows, ReDim (-1) yields an empty array, so the export
        ' still succeeds with no analytes.
        ReDim labTest.Analyte(dtb.Rows.Count - 1)
        Dim i As Integer = 0
        For Each dr As DataRow In dtb.Rows
            Dim analyte As New LabResultSoilMateLabTestAnalyte
            ' The slot is filled before the analyte's fields are set. The slot holds a reference,
            ' so the later assignments still appear in the array.
            labTest.Analyte(i) = analyte
            analyte.AnalyteID = dr("AnalyteID")
            analyte.Analyte = dr("Analyte")
            ' Text results take precedence; the numeric ResultValue is used only when ResultText
            ' is blank. Example: ResultText "Sand" with ResultValue 3 exports "Sand".
            If isBlank(dr("ResultText")) Then
                analyte.Value = dr("ResultValue")
            Else
                analyte.Value = dr("ResultText")
            End If
            i += 1
        Next
        Return labTest
    End Function

#End Region

#Region "Class property interface"

    ''' <summary>
    ''' Reset to Invalid by each loadDetail.
    ''' </summary>
    Public ReadOnly Property TestTestType() As TestTypeTypes
        Get
            Return m_testTestType
        End Get
    End Property

    ''' <summary>
    ''' This and the next two records are Nothing when getDetailAssociated could not load them, so
    ''' callers must test for Nothing.
    ''' </summary>
    Public ReadOnly Property labTestRALTEVIA() As LabTestRALTEVIA
        Get
            Return m_labTestRALTEVIA
        End Get
    End Property
    Public ReadOnly Property labTestRALTEVIASoil() As LabTestRALTEVIASoil
        Get
            Return m_labTestRALTEVIASoil
        End Get
    End Property
    Public ReadOnly Property labTestRALTEVIAPlant() As LabTestRALTEVIAPlant
        Get
            Return m_labTestRALTEVIAPlant
        End Get
    End Property

    ''' <summary>
    ''' The record key doubles as the explorer node ID.
    ''' </summary>
    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_labTestID
        End Get
    End Property
    ''' <summary>
    ''' Group changes are accepted only when the object is keyed by paddock section. Otherwise the
    ''' setter returns silently and m_modified is unchanged.
    ''' </summary>
    Public Property LabTestGroupID() As Integer
        Get
            Return m_labTestGroupID
        End Get
        Set(ByVal Value As Integer)
            If m_keyCol <> KeyCols.PaddockSectionID Then
                Return
            End If

            If m_labTestGroupID <> Value Then
                m_labTestGroupID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Allowed when the object is keyed by lab test group or the source is SoilMate. For example, a
    ''' RALTEVIA object keyed by PaddockSectionID throws. The value may be DBNull.
    ''' </summary>
    Public Property PaddockSectionID() As Object
        Get
            Return m_paddockSectionID
        End Get
        Set(ByVal Value As Object)
            If m_keyCol <> KeyCols.LabTestGroupID And
               m_resultSource <> ResultSources.SoilMate Then
                Throw New Exception("Unable to set LabTest PaddockSectionID in this mode")
            End If
            ' compareObject compares the Object values, which may be DBNull. m_modified is set
            ' only on a real change.
            If Not compareObject(m_paddockSectionID, Value) Then
                m_paddockSectionID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Like the setters below, it marks the record modified only when the value actually differs,
    ''' so assigning the same value leaves m_modified False.
    ''' </summary>
    Public Property Sequence() As Integer
        Get
            Return m_sequence
        End Get
        Set(ByVal Value As Integer)
            If m_sequence <> Value Then
                m_sequence = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property TestTypeID() As Integer
        Get
            Return m_testTypeID
        End Get
        Set(ByVal Value As Integer)
            If m_testTypeID <> Value Then
                m_testTypeID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property ReportRef() As String
        Get
            Return m_reportRef
        End Get
        Set(ByVal Value As String)
            ' The <> comparison treats Nothing and "" as equal, so switching between them does not
            ' mark the record modified.
            If m_reportRef <> Value Then
                m_reportRef = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property SampleBagRef() As String
        Get
            Return m_sampleBagRef
        End Get
        Set(ByVal Value As String)
            If m_sampleBagRef <> Value Then
                m_sampleBagRef = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date.MinValue after addDetail until set. validateDetail requires a valid date here before
    ''' saving.
    ''' </summary>
    Public Property SampleDate() As Date
        Get
            Return m_sampleDate
        End Get
        Set(ByVal Value As Date)
            If m_sampleDate <> Value Then
                m_sampleDate = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Object so that DBNull can mean no planting date. validateDetail allows it to be blank.
    ''' </summary>
    Public Property PlantingDate() As Object
        Get
            Return m_plantingDate
        End Get
        Set(ByVal Value As Object)
            If Not compareObject(m_plantingDate, Value) Then
                m_plantingDate = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property CropID() As Integer
        Get
            Return m_cropID
        End Get
        Set(ByVal Value As Integer)
            If m_cropID <> Value Then
                m_cropID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property CropOther() As String
        Get
            Return m_cropOther
        End Get
        Set(ByVal Value As String)
            If m_cropOther <> Value Then
                m_cropOther = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property CropVariety() As String
        Get
            Return m_cropVariety
        End Get
        Set(ByVal Value As String)
            If m_cropVariety <> Value Then
                m_cropVariety = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GrowthStageID() As Integer
        Get
            Return m_growthStageID
        End Get
        Set(ByVal Value As Integer)
            If m_growthStageID <> Value Then
                m_growthStageID = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property GrowthStageOther() As String
        Get
            Return m_growthStageOther
        End Get
        Set(ByVal Value As String)
            If m_growthStageOther <> Value Then
                m_growthStageOther = Value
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
    ''' <summary>
    ''' Holds the ResultSources ordinal on add. mergeDetail sets it to 1 when the incoming document
    ''' omits it.
    ''' </summary>
    Public Property ResultSourceID() As Integer
        Get
            Return m_resultSourceID
        End Get
        Set(ByVal Value As Integer)
            If m_resultSourceID <> Value Then
                m_resultSourceID = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' A blank barcode makes getSoilMateLDF generate one from the clock.
    ''' </summary>
    Public Property Barcode() As String
        Get
            Return m_barcode
        End Get
        Set(ByVal Value As String)
            If m_barcode <> Value Then
                m_barcode = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' DBNull means no analysis date. The value is passed through dateToNull on save.
    ''' </summary>
    Public Property AnalysisDate() As Object
        Get
            Return m_analysisDate
        End Get
        Set(ByVal Value As Object)
            If Not compareObject(m_analysisDate, Value) Then
                m_analysisDate = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property ReceivedDate() As Object
        Get
            Return m_receivedDate
        End Get
        Set(ByVal Value As Object)
            If Not compareObject(m_receivedDate, Value) Then
                m_receivedDate = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Lab-reported location values kept as text, separate from the numeric LatitudeGPS and
    ''' LongitudeGPS.
    ''' </summary>
    Public Property Lab_LatitudeGPS() As String
        Get
            Return m_lab_LatitudeGPS
        End Get
        Set(ByVal Value As String)
            If m_lab_LatitudeGPS <> Value Then
                m_lab_LatitudeGPS = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lab_LongitudeGPS() As String
        Get
            Return m_lab_LongitudeGPS
        End Get
        Set(ByVal Value As String)
            If m_lab_LongitudeGPS <> Value Then
                m_lab_LongitudeGPS = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lab_Altitude() As String
        Get
            Return m_lab_Altitude
        End Get
        Set(ByVal Value As String)
            If m_lab_Altitude <> Value Then
                m_lab_Altitude = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property Lab_GridReference() As String
        Get
            Return m_lab_GridReference
        End Get
        Set(ByVal Value As String)
            If m_lab_GridReference <> Value Then
                m_lab_GridReference = Value
                m_modified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Numeric coordinate held as Object so DBNull can mean unknown. It is saved as SQL Float
    ''' through doubleToNull.
    ''' </summary>
    Public Property LatitudeGPS() As Object
        Get
            Return m_latitudeGPS
        End Get
        Set(ByVal Value As Object)
            If Not compareObject(m_latitudeGPS, Value) Then
                m_latitudeGPS = Value
                m_modified = True
            End If
        End Set
    End Property
    Public Property LongitudeGPS() As Object
        Get
            Return m_longitudeGPS
        End Get
        Set(ByVal Value As Object)
            If Not compareObject(m_longitudeGPS, Value) Then
                m_longitudeGPS = Value
                m_modified = True
            End If
        End Set
    End Property
#End Region

#Region "Standard Methods required for all LWLib classes"
    ''' <summary>
    ''' Only Edit mode produces a form, built around this loaded instance. Add and any other mode
    ''' return Nothing with m_lastError set.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
        m_editMode = editMode
        m_labTestID = nodeID

        Select Case m_editMode
            Case EditModes.Edit
                ' A load failure leaves m_lastError as getDetail set it, and no form is returned.
                If loadDetail(editMode, nodeID) Then
                    Return New frmDetailLabTest(Me)
                Else
                    Return Nothing
                End If

            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return Nothing

        End Select
    End Function
    ''' <summary>
    ''' Resets the type marker and associated sub-records before branching, so a reload never keeps
    ''' sub-records from an earlier test.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        m_editMode = editMode
        m_labTestID = nodeID
        m_testTestType = TestTypeTypes.Invalid
        m_labTestRALTEVIA = Nothing
        m_labTestRALTEVIASoil = Nothing
        m_labTestRALTEVIAPlant = Nothing

        Select Case m_editMode
            Case EditModes.Add
                ' In Add mode nodeID is not used to read data; defaults come from the parent key
                ' instead.
                Return addDetail()
            Case EditModes.Edit
                Return getDetail()

            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select

    End Function
    ''' <summary>
    ''' Seeds a new record from the parent key. Under a group the section is DBNull; under a paddock
    ''' section the group is 0. Example: keyed PaddockSectionID 42 gives group 0 and section 42.
    ''' </summary>
    Private Function addDetail() As Boolean

        ' Requires KeyColumn to have been called on this object.
        If m_keyColumn = "" Then
            Throw New InvalidKeyColumnException(0)
        End If

        Select Case m_keyCol
            Case KeyCols.LabTestGroupID
                m_labTestGroupID = m_keyID
                m_paddockSectionID = System.DBNull.Value
            Case KeyCols.PaddockSectionID
                m_labTestGroupID = 0
                m_paddockSectionID = m_keyID
            ' A LabTestID key cannot parent a new test, so it throws here.
            Case Else
                Throw New InvalidKeyColumnException(m_keyCol)
        End Select
        m_sequence = 0
        m_testTypeID = 0
        m_reportRef = ""
        m_sampleBagRef = ""
        m_sampleDate = Date.MinValue
        m_plantingDate = System.DBNull.Value
        m_cropID = 0 'Default the crop
        m_cropOther = Nothing
        m_cropVariety = Nothing
        m_growthStageID = 0
        m_growthStageOther = Nothing
        ' Nothing assigned to a Guid field gives Guid.Empty. updateDetail passes that value
        ' through guidToNull in add mode.
        m_uniqueRefLocal = Nothing
        m_dateCreated = Nothing
        m_dateModified = Nothing
        m_updateVer = Nothing
        ' Stores the ResultSources ordinal, so RALTEVIA is saved as 0 and SoilMate as 2.
        m_resultSourceID = m_resultSource
        m_barcode = Nothing
        m_analysisDate = System.DBNull.Value
        m_receivedDate = System.DBNull.Value
        m_lab_LatitudeGPS = Nothing
        m_lab_LongitudeGPS = Nothing
        m_lab_Altitude = Nothing
        m_lab_GridReference = Nothing
        m_latitudeGPS = System.DBNull.Value
        m_longitudeGPS = System.DBNull.Value
        ' Fresh defaults are not counted as edits.
        m_modified = False
        Return True
    End Function
    ''' <summary>
    ''' Loads exactly one LabTest row by m_labTestID into the fields. Zero rows or several rows fail
    ''' with a count message.
    ''' </summary>
    Private Function getDetail() As Boolean
        Dim dt As DataTable
        Dim dr As DataRow

        dt = m_dataUtil.getData("LabTest", "LabTestID", m_labTestID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        If dt.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dt.Rows.Count
            Return False
        End If

        dr = dt.Rows(0)

        Try
            ' Implicit conversions throw when a column is missing or holds DBNull for a typed
            ' field, and the Catch turns that into an "Invalid column" error. Nullable string
            ' columns go through convNullToNothing, while Object fields keep DBNull.
            m_labTestGroupID = dr("LabTestGroupID")
            m_paddockSectionID = dr("PaddockSectionID")
            m_sequence = dr("Sequence")
            m_testTypeID = dr("TestTypeID")
            m_reportRef = dr("ReportRef")
            m_sampleBagRef = dr("SampleBagRef")
            m_sampleDate = dr("SampleDate")
            m_plantingDate = dr("PlantingDate")
            m_cropID = dr("CropID")
            m_cropOther = convNullToNothing(dr("CropOther"))
            m_cropVariety = convNullToNothing(dr("CropVariety"))
            m_growthStageID = dr("GrowthStageID")
            m_growthStageOther = convNullToNothing(dr("GrowthStageOther"))
            m_uniqueRefLocal = dr("UniqueRefLocal")
            ' DateCreated and DateModified are loaded but updateDetail does not send them.
            m_dateCreated = dr("DateCreated")
            m_dateModified = dr("DateModified")
            ' Row version kept for the concurrency parameter of the next update.
            m_updateVer = dr("UpdateVer")
            m_resultSourceID = dr("ResultSourceID")
            m_barcode = convNullToNothing(dr("Barcode"))
            m_analysisDate = dr("AnalysisDate")
            m_receivedDate = dr("ReceivedDate")
            m_lab_LatitudeGPS = convNullToNothing(dr("Lab_LatitudeGPS"))
            m_lab_LongitudeGPS = convNullToNothing(dr("Lab_LongitudeGPS"))
            m_lab_Altitude = convNullToNothing(dr("Lab_Altitude"))
            m_lab_GridReference = convNullToNothing(dr("Lab_GridReference"))
            m_latitudeGPS = dr("LatitudeGPS")
            m_longitudeGPS = dr("LongitudeGPS")
            ' Set before loading associated records so a fresh load counts as unmodified.
            m_modified = False
            ' getDetailAssociated always returns True. A RALTEVIA sub-record that fails to load is
            ' simply left as Nothing.
            If Not getDetailAssociated() Then
                Return False
            End If
            Return True

        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Saves through sp_LabTest_Add or sp_LabTest_Update according to m_editMode. Validation runs
    ''' only after the mode check, and on add the new ID is read back from an output parameter.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim params() As SqlParameter
        Dim paramID As SqlParameter = Nothing
        Dim spName As String

        Select Case m_editMode
            Case EditModes.Add
                spName = "sp_LabTest_Add"
            Case EditModes.Edit
                spName = "sp_LabTest_Update"
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        If Not validateDetail() Then
            Return False
        End If
        ' ReDim (24) gives 25 slots, indexes 0 to 24. Only the last slot differs between add and
        ' update.
        ReDim params(24)
        Select Case m_editMode
            Case EditModes.Add
                ' Output parameter: the procedure fills in the new ID, which is read after
                ' executeSP succeeds.
                paramID = AddNewSQLParameter("@LabTestID", SqlDbType.Int, ParameterDirection.Output)
            Case EditModes.Edit
                paramID = AddNewSQLParameter("@LabTestID", m_labTestID, SqlDbType.Int)
        End Select
        params(0) = paramID
        params(1) = AddNewSQLParameter("@LabTestGroupID", m_labTestGroupID, SqlDbType.Int)
        params(2) = AddNewSQLParameter("@PaddockSectionID", intToNull(m_paddockSectionID), SqlDbType.Int)
        params(3) = AddNewSQLParameter("@Sequence", m_sequence, SqlDbType.Int)
        params(4) = AddNewSQLParameter("@TestTypeID", m_testTypeID, SqlDbType.Int)
        params(5) = AddNewSQLParameter("@ReportRef", m_reportRef, SqlDbType.VarChar, 20)
        params(6) = AddNewSQLParameter("@SampleBagRef", m_sampleBagRef, SqlDbType.VarChar, 20)
        params(7) = AddNewSQLParameter("@SampleDate", m_sampleDate, SqlDbType.DateTime)
        params(8) = AddNewSQLParameter("@PlantingDate", dateToNull(m_plantingDate), SqlDbType.DateTime)
        params(9) = AddNewSQLParameter("@CropID", m_cropID, SqlDbType.Int)
        params(10) = AddNewSQLParameter("@CropOther", stringToNull(m_cropOther), SqlDbType.VarChar, 50)
        params(11) = AddNewSQLParameter("@CropVariety", stringToNull(m_cropVariety), SqlDbType.VarChar, 50)
        params(12) = AddNewSQLParameter("@GrowthStageID", m_growthStageID, SqlDbType.Int)
        params(13) = AddNewSQLParameter("@GrowthStageOther", stringToNull(m_growthStageOther), SqlDbType.VarChar, 50)
        params(14) = AddNewSQLParameter("@ResultSourceID", m_resultSourceID, SqlDbType.Int)
        params(15) = AddNewSQLParameter("@Barcode", stringToNull(m_barcode), SqlDbType.VarChar, 20)
        params(16) = AddNewSQLParameter("@AnalysisDate", dateToNull(m_analysisDate), SqlDbType.DateTime)
        params(17) = AddNewSQLParameter("@ReceivedDate", dateToNull(m_receivedDate), SqlDbType.DateTime)
        params(18) = AddNewSQLParameter("@Lab_LatitudeGPS", stringToNull(m_lab_LatitudeGPS), SqlDbType.VarChar, 20)
        params(19) = AddNewSQLParameter("@Lab_LongitudeGPS", stringToNull(m_lab_LongitudeGPS), SqlDbType.VarChar, 20)
        params(20) = AddNewSQLParameter("@Lab_Altitude", stringToNull(m_lab_Altitude), SqlDbType.VarChar, 20)
        params(21) = AddNewSQLParameter("@Lab_GridReference", stringToNull(m_lab_GridReference), SqlDbType.VarChar, 20)
        params(22) = AddNewSQLParameter("@LatitudeGPS", doubleToNull(m_latitudeGPS), SqlDbType.Float)
        params(23) = AddNewSQLParameter("@LongitudeGPS", doubleToNull(m_longitudeGPS), SqlDbType.Float)

        Select Case m_editMode
            Case EditModes.Add
                ' Add sends the local unique reference; edit sends the stored UpdateVer timestamp
                ' instead.
                params(24) = AddNewSQLParameter("@UniqueRefLocal", guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
            Case Else
                params(24) = AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
        End Select


        Try
            ' The optional transaction lets a caller group this save with others.
            If m_dataUtil.executeSP(spName, params, transaction) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' Only on add does the object take its new database ID.
                        m_labTestID = paramID.Value
                End Select
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Catch ex As Exception
            ' Exceptions from parameter conversion or the call are reported through m_lastError
            ' rather than thrown.
            m_lastError = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Checks text and dates before saving. The first failure sets m_lastError and stops.
    ''' </summary>
    Private Function validateDetail() As Boolean

        If Not validateString(m_reportRef, False) Then
            m_lastError = "Report reference must not be blank"
            Return False
        End If

        ' The sample bag reference is required only when the licence's ShowSMEA flag is set. And
        ' evaluates both sides, but only their combination matters.
        If Not validateString(m_sampleBagRef, False) And g_currentUserLicenceDetail.ShowSMEA Then
            'Optional
            m_lastError = "Sample Bag reference must not be blank"
            Return False
        End If
        ' The sample date is mandatory (second argument False). The planting date below may be
        ' blank (True).
        If Not m_dataUtil.validateDate(m_sampleDate, False) Then
            m_lastError = "Invalid Sample date"
            Return False
        End If

        If Not m_dataUtil.validateDate(m_plantingDate, True) Then
            m_lastError = "Invalid Planting date"
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Works in two passes. Every ID is validated before any delete, so one blocked ID stops the
    ''' whole batch with nothing deleted. Deletes then run one by one; a failure stops the loop and
    ''' returns False, and earlier deletes stay unless the caller's transaction is rolled back.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer),
                                            Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim params() As SqlParameter
        Dim paramID As SqlParameter
        Dim deleteOK As Boolean

        For Each deleteID As Integer In IDCollection
            If Not validateDeleteDetail(deleteID) Then
                Return False
            End If
        Next

        'Perform delete
        For Each deleteID As Integer In IDCollection
            ReDim params(1)
            paramID = New SqlParameter("@LabTestID", deleteID)
            params(0) = paramID
            ' ForceDelete is always sent as False here.
            params(1) = New SqlParameter("@ForceDelete", False)

            deleteOK = m_dataUtil.executeSP("sp_LabTest_Delete", params, transaction)
            If Not deleteOK Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        ' Deletions are passed on only after every delete has succeeded.
        sendDeletionToCornerPost("LabTest", IDCollection)
        Return True
    End Function
    ''' <summary>
    ''' Blocks deletion while recommendation evaluations or pre-logged recommendations refer to the
    ''' test, and asks the user before deleting pre-logged details. It runs once per ID, so the
    ''' question can appear several times in one batch.
    ''' </summary>
    Private Function validateDeleteDetail(ID As Integer) As Boolean
        'Check for Recommendation Evaluation children
        Dim dt As DataTable

        ' Cleared so that a True result leaves no stale message.
        m_lastError = ""

        dt = m_dataUtil.getData("RecommendationEvaluation", "LabTestID", ID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        If dt.Rows.Count > 0 Then
            m_lastError = "Unable to delete Lab Test/s because one or more Recommendations exist for this lab test."
            Return False
        End If

        dt = m_dataUtil.getData("vw_LabTest_Prelogged_Recommendation", "LabTestID", ID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        If dt.Rows.Count > 0 Then
            m_lastError = "Unable to delete Lab Test/s because one or more Recommendations exist for this lab test."
            Return False
        End If

        dt = m_dataUtil.getData("LabTestPrelogged", "LabTestID", ID)
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If
        If dt.Rows.Count > 0 Then
            Dim errorMessage As String

            errorMessage = "Pre-logged Lab Test details exist for this Lab Test/s, these details will be deleted." & vbCrLf
            errorMessage &= "Select ""No"" to cancel the delete and allow you to detach the results seperately." & vbCrLf
            errorMessage &= "Select ""Yes"" to continue and delete All Lab Test details."

            ' Any answer other than Yes, including closing the box, cancels the delete.
            If MessageBox.Show(errorMessage, ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                m_lastError = "Operation canceled by User."
                Return False
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' The node name and key column name used by the explorer; getColumnID returns the key name.
    ''' </summary>
    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "LabTest"
        End Get
    End Property
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "LabTestID"
        End Get
    End Property
    ''' <summary>
    ''' Returns a child folder holding Analytes and Recommendations nodes, each keyed by LabTestID
    ''' to this node.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Dim folder As Folder

        folder = New Folder("Folder", nodeID)
        folder.addNode("Analytes", New LabTestAnalyte(LabTestAnalyte.KeyCols.LabTestID, nodeID))
        folder.addNode("Recommendations", New Recommendation(Recommendation.KeyCols.LabTestID, nodeID))

        Return folder
    End Function
    Public Overrides Function getColumnID() As String
        Return Me.NodeKeyName
    End Function
    ''' <summary>
    ''' SoilMate lists use the barcode as the row name; other sources use Name.
    ''' </summary>
    Public Overrides Function getColumnName() As String
        Select Case m_resultSource
            Case ResultSources.SoilMate
                Return "Barcode"
        End Select
        Return "Name"
    End Function
    ''' <summary>
    ''' The first column depends on the source: Sequence for RALTEVIA, Barcode for SoilMate, neither
    ''' for Vendor. The rest are shared by all sources.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim columns As New ExplorerListColumnCollection
        With columns
            Select Case m_resultSource
                Case ResultSources.RALTEVIA
                    .Add("Sequence", 20, HorizontalAlignment.Right, FilterColumnTypes.Number)
                Case ResultSources.SoilMate
                    .Add("Barcode", 100, FilterColumnTypes.Text)
            End Select


            .Add("TestType", 80, FilterColumnTypes.Text)
            .Add("ReportRef", 60, FilterColumnTypes.Text)
            .Add("SampleBagRef", 60, FilterColumnTypes.Text)
            .Add("SampleDate", 80, FilterColumnTypes.DateTime)
            .Add("PlantingDate", 80, FilterColumnTypes.DateTime)
            .Add("Crop", 100, FilterColumnTypes.Text)
            .Add("GrowthStage", 100, FilterColumnTypes.Text)
            .Add("DateCreated", "Created", 100, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100, FilterColumnTypes.DateTime)
        End With
        Return columns
    End Function

    ''' <summary>
    ''' List columns are always the defaults; updateListColumns ignores any changes.
    ''' </summary>
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
    End Sub
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        Dim dt As DataTable

        ' RALTEVIA lists are re-sorted by ReportRef after the view's DateCreated sort. SoilMate
        ' lists use the view that leaves out pre-logged tests. Vendor is not supported and returns
        ' Nothing.
        Select Case m_resultSource
            Case ResultSources.RALTEVIA
                dt = m_dataUtil.getData("vw_LabTest_List",
                                    m_keyColumn,
                                    m_keyID,
                                    m_sortColumn,
                                    m_sortSequence)

                dt = m_dataUtil.SortDataTable(dt, "ReportRef", 0)

            Case ResultSources.SoilMate
                dt = m_dataUtil.getData("vw_LabTest_List_NotPrelogged",
                                    m_keyColumn,
                                    m_keyID,
                                    m_sortColumn,
                                    m_sortSequence)
            Case Else
                m_lastError = "Invalid ResultSource (" & m_resultSource & ")"
                Return Nothing

        End Select

        ' A failed query leaves dt as Nothing. The error is copied but Nothing is still returned,
        ' so callers must check.
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt
    End Function

    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        'Stub for this node
    End Sub

#End Region

#Region "Supporting functions to merge data from web based urabn systems"

    ''' <summary>
    ''' Asks sp_GetFarmFromLabTest for the farm that owns a lab test, through an output parameter.
    ''' Returns 0 when the call fails, with m_lastError set.
    ''' </summary>
    Public Function GetFarmID(LabTestID As Long) As Long Implements IGetPaddockSections.GetFarmID

        Dim params(1) As SqlParameter

        params(0) = New SqlParameter("@LabTestID", LabTestID)

        'Declare output variable
        params(1) = New SqlClient.SqlParameter("@FarmID", 0)
        ' The initial value 0 also sets the parameter's inferred type. The direction must be
        ' Output for the value to come back.
        params(1).Direction = ParameterDirection.Output


        Dim deleteOK As Boolean

        deleteOK = m_dataUtil.executeSP("sp_GetFarmFromLabTest", params, Nothing)
        If Not deleteOK Then
            m_lastError = m_dataUtil.lastError
            Return 0
        End If

        ' The returned Object is converted implicitly to Long.
        Return params(1).Value

    End Function

    ''' <summary>
    ''' Applies one lab test from a merge document. Add takes the given paddock section; Edit first
    ''' loads the stored row, keeping its paddock section and UpdateVer. Fields are then overwritten
    ''' from the document and saved.
    ''' </summary>
    Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Long, LabTestGroupID As Long,
                                ByVal LabTest As MergeDocumentLabTestGroupLabTest, PaddockSectionID As Long) As Boolean

        m_editMode = editMode
        m_labTestID = nodeID
        m_labTestGroupID = LabTestGroupID

        Select Case m_editMode
            Case EditModes.Add
                m_paddockSectionID = PaddockSectionID
            Case EditModes.Edit
                ' Loading first supplies UpdateVer for the update's concurrency parameter.
                If Not getDetail() Then
                    Return False
                End If
        End Select

        m_sequence = LabTest.Sequence
        m_testTypeID = LabTest.TestTypeID
        m_reportRef = LabTest.ReportRef
        m_sampleBagRef = LabTest.SampleBagRef
        m_sampleDate = LabTest.SampleDate
        ' MergeValue pairs each optional document value with its Specified flag.
        m_plantingDate = MergeValue(LabTest.PlantingDate, LabTest.PlantingDateSpecified)
        m_cropID = LabTest.CropID
        m_cropOther = LabTest.CropOther
        m_cropVariety = LabTest.CropVariety
        m_growthStageID = LabTest.GrowthStageID
        m_growthStageOther = LabTest.GrowthStageOther
        ' Converts through text into a new Guid. Text that is not a GUID makes the Guid
        ' constructor throw FormatException.
        m_uniqueRefLocal = New Guid(LabTest.UniqueRefLocal.ToString)
        If LabTest.ResultSourceIDSpecified Then
            m_resultSourceID = LabTest.ResultSourceID
        Else
            ' Documents without ResultSourceID get 1.
            m_resultSourceID = 1
        End If
        m_barcode = LabTest.Barcode
        m_analysisDate = MergeValue(LabTest.AnalysisDate, LabTest.AnalysisDateSpecified)
        m_receivedDate = MergeValue(LabTest.ReceivedDate, LabTest.ReceivedDateSpecified)
        m_lab_LatitudeGPS = LabTest.Lab_LatitudeGPS
        m_lab_LongitudeGPS = LabTest.Lab_LongitudeGPS
        m_lab_Altitude = LabTest.Lab_Altitude
        m_lab_GridReference = LabTest.Lab_GridReference
        m_latitudeGPS = MergeValue(LabTest.LatitudeGPS, LabTest.LatitudeGPSSpecified)
        m_longitudeGPS = MergeValue(LabTest.LongitudeGPS, LabTest.LongitudeGPSSpecified)

        ' Saved in the mode set above; edit mode relies on getDetail having run.
        Return updateDetail()
    End Function

    ''' <summary>
    ''' Tries to load each associated RALTEVIA record by this test's ID. A record that fails is
    ''' stored as Nothing rather than failing the whole load. The plant record receives this
    ''' instance.
    ''' </summary>
    Private Function getDetailAssociated() As Boolean
        Dim labTestRALTEVIA As New LabTestRALTEVIA
        If Not labTestRALTEVIA.loadDetail(EditModes.Edit, m_labTestID) Then
            labTestRALTEVIA = Nothing
        End If

        Dim labTestRALTEVIASoil As New LabTestRALTEVIASoil
        If Not labTestRALTEVIASoil.loadDetail(EditModes.Edit, m_labTestID) Then
            labTestRALTEVIASoil = Nothing
        End If

        Dim labTestRALTEVIAPlant As New LabTestRALTEVIAPlant(Me)
        If Not labTestRALTEVIAPlant.loadDetail(EditModes.Edit, m_labTestID) Then
            labTestRALTEVIAPlant = Nothing
        End If

        m_labTestRALTEVIA = labTestRALTEVIA
        m_labTestRALTEVIASoil = labTestRALTEVIASoil
        m_labTestRALTEVIAPlant = labTestRALTEVIAPlant

        Return True
    End Function

#End Region


    ' The following two routines in this region are required to support propagation of
    ' paddock section information in the Recommendation tab.
#Region " Required to support accumulation of Paddock Section Information"

    ''' <summary>
    ''' Recursively collects paddock section IDs reachable from this test: its own section, the
    ''' sections of its recommendation evaluations, those of each new recommendation, and those of
    ''' the other tests in its group. LabTests and Recommendations are visited lists shared across
    ''' the recursion and kept sorted so BinarySearch works.
    ''' </summary>
    Public Function GetPaddockSections(LabTests As System.Collections.ArrayList,
                                  Recommendations As System.Collections.ArrayList) As System.Collections.ArrayList Implements IGetPaddockSections.GetPaddockSections
        Dim PaddockSections As New System.Collections.ArrayList

        Dim dt As DataTable
        Dim dr As DataRow
        Dim paddockSectionID As Object
        Dim RecommendationID As Object
        Dim recommendation As Recommendation

        ' Marking this test visited first stops the group walk below from recursing back into it.
        ' Example: with LabTests {3, 9} and ID 5 the search returns a negative number, 5 is added,
        ' and the sort gives {3, 5, 9}.
        If LabTests.BinarySearch(m_labTestID, New LongComparer) < 0 Then
            LabTests.Add(m_labTestID)
            LabTests.Sort(New LongComparer)
        End If
        'Add this node's PaddockSection to the array if it doesn't already exist
        If Not TypeOf (m_paddockSectionID) Is DBNull Then
            ' BinarySearch needs a sorted list, so every Add is followed by a Sort with the same
            ' comparer.
            If PaddockSections.BinarySearch(m_paddockSectionID, New LongComparer) < 0 Then
                PaddockSections.Add(m_paddockSectionID)
                PaddockSections.Sort(New LongComparer)
            End If
        End If

        'Call Child nodes (Recommendatations (and their analytes), loop through Managemnet Zones to PaddockSections
        dt = m_dataUtil.getData("vw_RecommendationEvaluation_List",
                                "LabTestID",
                                m_labTestID)
        For Each dr In dt.Rows
            paddockSectionID = dr("PaddockSectionID")
            RecommendationID = dr("RecommendationID")

            If Not TypeOf paddockSectionID Is DBNull Then
                'Add this paddockSectionID to the array if it doesn't already exist
                If PaddockSections.BinarySearch(paddockSectionID, New LongComparer) < 0 Then
                    PaddockSections.Add(paddockSectionID)
                    PaddockSections.Sort(New LongComparer)
                End If
            End If

            If Not TypeOf RecommendationID Is DBNull Then
                ' A recommendation is loaded and recursed into only the first time its ID is seen,
                ' which ends cycles between tests and recommendations.
                If Recommendations.BinarySearch(RecommendationID, New LongComparer) < 0 Then
                    Recommendations.Add(RecommendationID)
                    Recommendations.Sort(New LongComparer)
                    recommendation = New Recommendation
                    recommendation.loadDetail(EditModes.Edit, RecommendationID)
                    ' The recursive call receives the same visited lists, so IDs marked there are
                    ' seen here too.
                    PaddockSections.AddRange(recommendation.GetPaddockSections(LabTests, Recommendations))
                    PaddockSections.Sort(New LongComparer)
                End If
            End If
        Next

        'If we have just processed a LabTestGroup node then call the LabTest list for
        'each lab test

        Dim LabTest As LabTest

        ' Lists every lab test in this test's group and walks the ones not yet visited. This
        ' constructor fixes the source to RALTEVIA, so the group is listed through vw_LabTest_List
        ' whatever this node's source is.
        If m_labTestGroupID = 0 Then Return PaddockSections
        LabTest = New LabTest(KeyCols.LabTestGroupID, m_labTestGroupID)
        For Each dr In LabTest.getListRows.Rows
            If LabTests.BinarySearch(dr("LabTestID"), New LongComparer) < 0 Then
                LabTests.Add(dr("LabTestID"))
                LabTests.Sort(New LongComparer)
                ' Each unvisited group member is loaded with this node's source and walked with
                ' the shared lists.
                Dim LabTest2 As New LabTest(m_resultSource)
                LabTest2.loadDetail(EditModes.Edit, dr("LabTestID"))
                PaddockSections.AddRange(LabTest2.GetPaddockSections(LabTests, Recommendations))
                PaddockSections.Sort(New LongComparer)
            End If
        Next

        Return PaddockSections
    End Function

#End Region

#Region "soilmate specific routines"
    ''' <summary>
    ''' Uses the record currently loaded into this instance.
    ''' </summary>
    Public Function getLabTestLab() As Linq.Ref_Lab
        Return getLabTestLab(m_labTestID)
    End Function
    ''' <summary>
    ''' Returns the lab for a test through its test type, caching the last result in Static locals,
    ''' which in an instance method are kept per instance. Asking again for the same ID skips the
    ''' query. A missing test shows a message, returns Nothing and leaves the cache as it was.
    ''' </summary>
    Public Function getLabTestLab(LabTestID As Integer) As Linq.Ref_Lab
        Static LastLabTestID As Integer = -1
        Static LastLab As SoilMate.Linq.Ref_Lab
        ' A Nothing LastLab forces a query even when the ID matches, for example on the first call
        ' while LastLabTestID is -1.
        If LastLab Is Nothing OrElse LastLabTestID <> LabTestID Then
            Dim sdc As New Linq.SoilMate_LinqDataContext(g_connectionString)
            Dim labTest As Linq.LabTest = sdc.LabTests.FirstOrDefault(Function(x) x.LabTestID = LabTestID)
            If labTest Is Nothing Then
                MessageBox.Show("Unexpected Error in getLabTestLab - LabTestID " & LabTestID & " is missing", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            End If

            LastLabTestID = LabTestID
            ' The lab is reached through the test type's navigation property, which LINQ to SQL
            ' loads on access while the context is alive.
            LastLab = labTest.TestType.Ref_Lab

        End If
        Return LastLab
    End Function
    ''' <summary>
    ''' Finds the soil texture ID for this test from the analyte its lab names as the soil-texture
    ''' output. Blank text uses the numeric value. Other text is matched against the lab's import
    ''' aliases, then read as a number if no alias matches.
    ''' </summary>
    Public Function getSMEASoilTextureID() As Integer?
        Dim lab As Linq.Ref_Lab
        lab = getLabTestLab()

        Dim result As Linq.LabTestAnalyte

        If lab Is Nothing Then
            Return Nothing
        End If

        ' If the lab names no soil-texture analyte, result keeps its default of Nothing and the
        ' method returns Nothing.
        If lab.AnalyteID_SoilTextureOut.HasValue Then
            result = getAnalyteResult(ID, lab.AnalyteID_SoilTextureOut.Value)
        End If

        If result Is Nothing Then
            Return Nothing
        End If
        If isBlank(result.ResultText) Then
            If result.ResultValue.HasValue Then
                ' CInt rounds a fractional value to the nearest integer, with halves going to the
                ' even neighbour.
                Return CInt(result.ResultValue.Value)
            End If
        Else
            Dim myID As Integer
            Dim sdc As New Linq.SoilMate_LinqDataContext(g_connectionString)
            ' FirstOrDefault on an Integer projection gives 0 when no alias matches, which is why
            ' 0 triggers the numeric fallback. Example: text "3" with no alias row for this lab
            ' gives 3.
            myID = sdc.AnalyteSoilTextureImports.Where(Function(x) x.ImportAlias = result.ResultText And x.LabID = lab.LabID).Select(Function(x) x.SoilTextureID).FirstOrDefault
            If myID = 0 Then
                If IsNumeric(result.ResultText) Then
                    myID = CInt(result.ResultText)
                End If
            End If
            Return convNullableInteger(myID)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the first analyte row for the test and analyte pair, or Nothing if there is none.
    ''' LINQ to SQL translates the And into a SQL AND.
    ''' </summary>
    Public Function getAnalyteResult(LabTestID As Integer, AnalyteID As Integer) As Linq.LabTestAnalyte
        Dim sdc As New Linq.SoilMate_LinqDataContext(g_connectionString)
        Return sdc.LabTestAnalytes.FirstOrDefault(Function(LabTestAnalyte) LabTestAnalyte.LabTestID = LabTestID And
                                                                           LabTestAnalyte.AnalyteID = AnalyteID)

    End Function


#End Region
#End Region
End Class
End Namespace
