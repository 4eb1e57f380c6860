' Keeps one LabTest row as an explorer node. loadDetail fills the fields, either with defaults for
' Add or from the database for Edit. The property setters record real changes in m_modified, and
' updateDetail writes the fields back through sp_LabTest_Add or sp_LabTest_Update once
' validateDetail passes. The key column and ID set by KeyColumn decide which parent a new test
' gets and which rows getListRows returns, while the result source chooses menu items, list view
' and first list column. GetPaddockSections walks linked recommendations and same-group tests with
' visited-ID lists shared across recursive calls, and getLabTestLab and getSMEASoilTextureID read
' the lab and soil texture result through LINQ to SQL.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Reflection
Imports System.Collections
Imports System.IO
Imports SoilMate.Linq
Imports System.Data.Linq.SqlClient

Namespace Data
    ''' <summary>
    ''' A lab test record shown as an explorer node. It loads, saves and deletes the LabTest row and
    ''' exports it as an LDF. The result source (RALTEVIA or SoilMate) decides the menu items, list view
    ''' and list columns. The key column decides whether a new test hangs off a group or a paddock
    ''' section.
    ''' </summary>
    Public Class LabTest
        Inherits Explorer
        Implements IGetPaddockSections

        ''' <summary>
        ''' addDetail stores the number of the chosen member in ResultSourceID, so renumbering these
        ''' values changes what new rows record.
        ''' </summary>
        Public Enum ResultSources
            RALTEVIA = 1
            SoilMate = 2
        End Enum
        Public Enum TestTypeTypes
            Invalid = 0
            RALTEVIAPlant = 1
            RALTEVIASoil = 2
        End Enum
        ''' <summary>
        ''' KeyColumn checks values against this enum with Enum.IsDefined, and the member names
        ''' double as the column names handed to getData, so renaming a member changes the filter
        ''' column.
        ''' </summary>
        Public Enum KeyCols
            LabTestGroupID = 1
            PaddockSectionID = 2
        End Enum

        ''' <summary>
        ''' m_keyCol stays 0, a value outside KeyCols, when the source-only constructor is used; the
        ''' setters and addDetail then take their non-matching branches.
        ''' </summary>
        Protected m_resultSource As ResultSources
        Protected m_keyCol As KeyCols
        ''' <summary>
        ''' Default list order handed to getData in getListRows: newest DateCreated first.
        ''' </summary>
        Private m_sortColumn As String = "DateCreated"
        Private m_sortSequence As SortSequences = SortSequences.Descending
        Private m_ref_Lab As Ref_Lab = Nothing

        ''' <summary>
        ''' Builds an unkeyed node, as used for moving tests and for loading a test by ID. With
        ''' m_keyCol at 0, addDetail throws InvalidKeyColumnException, the LabTestGroupID setter
        ''' ignores values, and the PaddockSectionID setter throws unless the source is SoilMate.
        ''' </summary>
        Public Sub New(ByVal ResultSource As ResultSources)
            m_keyCol = 0
            m_resultSource = ResultSource
            ' Must follow the assignment of m_resultSource in every constructor, since the menu
            ' items chosen depend on it.
            InitialisePopupMenuItems()
        End Sub
        ''' <summary>
        ''' A keyed node built without a source always uses RALTEVIA, so its getListRows reads
        ''' vw_LabTest_List.
        ''' </summary>
        Public Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            Call KeyColumn(KeyCol, KeyID)
            m_resultSource = ResultSources.RALTEVIA
            InitialisePopupMenuItems()
        End Sub
        Public Sub New(ByVal ResultSource As ResultSources, ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            MyBase.New()
            Call KeyColumn(KeyCol, KeyID)
            m_resultSource = ResultSource
            InitialisePopupMenuItems()
        End Sub
        ''' <summary>
        ''' Rejects numbers outside KeyCols, such as 0 or 3, before any field changes, so a failed
        ''' call leaves the old key in place. m_keyColumn receives the member name, "LabTestGroupID"
        ''' or "PaddockSectionID", which getListRows uses as the filter column and addDetail checks
        ''' for blank.
        ''' </summary>
        Public Overloads Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
            If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
                Throw (New InvalidKeyColumnException(KeyCol))
            End If
            m_keyCol = KeyCol
            m_keyColumn = KeyCol.ToString()
            m_keyID = KeyID
        End Sub

        ''' <summary>
        ''' The licence flags in g_currentUserLicenceDetail are read once here, so a later change to
        ''' them affects only nodes built afterwards.
        ''' </summary>
        Protected Sub InitialisePopupMenuItems()
            RemoveDefaultAddMenuItem()
            Dim ass As System.Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
            ' The two source tests are complementary: RALTEVIA nodes get Move, SoilMate nodes get
            ' Attach, and no node gets both.
            If m_resultSource <> ResultSources.SoilMate Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Move Lab Test", AddressOf moveLabTest, False, False, True, False, g_iconMove, False, False, False, True))
            End If
            If m_resultSource = ResultSources.SoilMate Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Attach Pre-logged Lab Test", AddressOf executeAttachLabTestPrelogged, False, False, True, False, g_iconLink, True, False, False, True))
            End If
            ' Detach is offered to both sources when the licence allows it; its final argument is
            ' True for RALTEVIA and False for SoilMate, while the other items always pass True
            ' there.
            If g_currentUserLicenceDetail.ShowSMEA Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Detach Pre-logged Lab Test", AddressOf executeDetachLabTestPrelogged, False, False, True, False, g_iconLinkbreak, True, False, False, (m_resultSource <> ResultSources.SoilMate)))
            End If
            If g_currentUserLicenceDetail.ShowTest Then
                m_popupMenuItemCollection.Add(New PopupMenuItem("Make SoilMate LDF", AddressOf makeSoilMateLDF, False, False, True, False, g_iconXml, False, False, False, True))
            End If
        End Sub

#Region "popup menu functions"
        ''' <summary>
        ''' The wizard gets a fresh LabTest of the same source, not this instance, together with the
        ''' clicked node's ID.
        ''' </summary>
        Private Sub moveLabTest(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim frm As New frmWizardRecommendationMove(New LabTest(m_resultSource), NodeID, 0)
            Call frm.ShowDialog()
        End Sub
        ''' <summary>
        ''' getLabTest returns the pre-logged rows already linked to NodeID. Nothing means the
        ''' lookup failed and any row means a link already exists, so attaching only proceeds with
        ''' an empty table.
        ''' </summary>
        Private Sub executeAttachLabTestPrelogged(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim dt As DataTable
            Dim labTestDetail As LabTest
            Dim tbl As LabTestPrelogged = New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
            dt = tbl.getLabTest(NodeID)
            If dt Is Nothing Then
                System.Windows.Forms.MessageBox.Show("Error getting associated Lab Test Pre-logged details - " & tbl.LastError, ApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            ElseIf dt.Rows.Count > 0 Then
                System.Windows.Forms.MessageBox.Show("Lab Test already associated Pre-logged Lab Test", ApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Else
                ' create Lab Test object
                labTestDetail = New LabTest(ResultSources.SoilMate)
                ' A separate SoilMate instance is loaded for NodeID, so this node's own fields
                ' stay untouched; a load failure shows LastError and stops before AttachLabTest.
                If Not labTestDetail.loadDetail(EditModes.Edit, NodeID) Then
                    System.Windows.Forms.MessageBox.Show("Error loading Lab Test details - " & labTestDetail.LastError, ApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Else
                    Call SoilMate.LabTest.LabTestPreloggedUtil.AttachLabTest(0, labTestDetail)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Mirror of the attach handler: it acts only when at least one pre-logged row is linked,
        ''' and an empty table just informs the user.
        ''' </summary>
        Private Sub executeDetachLabTestPrelogged(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim dt As DataTable
            Dim dr As DataRow
            Dim tbl As LabTestPrelogged = New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
            dt = tbl.getLabTest(NodeID)
            If dt Is Nothing Then
                System.Windows.Forms.MessageBox.Show("Error getting associated Lab Test Pre-logged details - " & tbl.LastError, ApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            ElseIf dt.Rows.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("Lab Test not associated Pre-logged Lab Test", ApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Else
                ' Each linked row is detached by its LabTestPreloggedID, so a test linked to
                ' several pre-logged rows loses all its links in one click.
                For Each dr In dt.Rows
                    Call SoilMate.LabTest.LabTestPreloggedUtil.DetachLabTest(dr("LabTestPreloggedID"))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Builds a one-test LabResultSoilMate wrapper, asks for a file, remembers the folder and
        ''' writes the wrapper with XmlSerializer, so the XML element names come from the
        ''' LabResultSoilMate types.
        ''' </summary>
        Private Sub makeSoilMateLDF(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Dim result As DialogResult
            Dim FileName As String

            ' create result set
            Dim resultSoilMate As LabResultSoilMate = New LabResultSoilMate()
            resultSoilMate.Orgin = "SoilMate"
            resultSoilMate.TargetApp = "SoilMate"
            resultSoilMate.Version = "1"
            resultSoilMate.LabID = "1"
            ' ReDim with upper bound 0 gives a one-element array; getSoilMateLDF also reloads this
            ' instance's own fields from the chosen row.
            ReDim resultSoilMate.LabTest(0)
            resultSoilMate.LabTest(0) = getSoilMateLDF(NodeID)

            Dim fileDialog As New SaveFileDialog()
            With fileDialog
                .AddExtension = True
                .CheckFileExists = False
                .OverwritePrompt = True
                .CheckPathExists = True
                .DefaultExt = ".xml"
                .Filter = "SoilMate LDF Format|*.xml"
                .FilterIndex = 1
                ' The starting folder is the one stored under the application's System/SoilMateLDF
                ' setting, falling back to My Documents on first use.
                .InitialDirectory = GetSetting(ApplicationTitle, "System", "SoilMateLDF", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
                .RestoreDirectory = True
                .ShowHelp = False
                .Title = "SoilMate LDF file selection"
                ' ShowDialog blocks until the user closes the dialog; FileName is copied before
                ' Dispose so the value outlives the dialog.
                result = .ShowDialog()
                FileName = .FileName
                .Dispose()
            End With

            ' Cancelling returns before SaveSetting, so only a confirmed choice changes the
            ' remembered folder.
            If result <> DialogResult.OK Then
                Return
            End If

            ' Only the directory part is stored; choosing Reports\lab.xml stores Reports.
            Call SaveSetting(ApplicationTitle, "System", "SoilMateLDF", System.IO.Path.GetDirectoryName(FileName))

            '****************************************************************************************************
            'Save to file
            Dim fs As FileStream = Nothing
            Try
                ' FileMode.Create replaces an existing file of that name; the dialog's overwrite
                ' prompt has already asked about that.
                fs = New FileStream(FileName, FileMode.Create)
                Dim x As XmlSerializer = New XmlSerializer(resultSoilMate.GetType())
                x.Serialize(fs, resultSoilMate)
            Catch ex As Exception
                MsgBox("Error saving SoilMate LDF to file " & FileName & vbCrLf & "Error: " & ex.Message)
            Finally
                If Not fs Is Nothing Then
                    fs.Close()
                End If
            End Try
            '****************************************************************************************************

        End Sub

        ''' <summary>
        ''' Reloads this instance from the row with the given ID through getDetail, then maps its
        ''' fields and analyte rows onto an LDF test. It returns Nothing when the row cannot be
        ''' read, with the reason in LastError.
        ''' </summary>
        Public Function getSoilMateLDF(ByVal labTestID As Long) As LabResultSoilMateLabTest
            m_labTestID = labTestID
            If Not getDetail() Then
                Return Nothing
            End If

            Dim ldfLabTest As New LabResultSoilMateLabTest
            ' A test with no paddock section, DBNull after getDetail, gets fixed placeholder
            ' trading and adviser values.
            If DataUtil.isBlank(m_paddockSectionID) Then
                ' Dummy data filled in for these fields
                ldfLabTest.SubTradingNameAndTown = "Test Trading Name And Town"
                ldfLabTest.AdviserName = "A Test Adviser"
                ldfLabTest.AdviserEmail = "adviser@noemail.example"
            Else
                ' Walks up the hierarchy, each step taking its parent ID from the object just
                ' loaded: paddock section, management zone, paddock, farm, organisation. The
                ' loadDetail results are not checked on this path.
                Dim paddockSectionDetail As New PaddockSection()
                Call paddockSectionDetail.loadDetail(EditModes.Edit, m_paddockSectionID)
                Dim managementZoneDetail As New ManagementZone()
                Call managementZoneDetail.loadDetail(EditModes.Edit, paddockSectionDetail.ManagementZoneID)
                Dim paddockDetail As New Paddock()
                Call paddockDetail.loadDetail(EditModes.Edit, managementZoneDetail.PaddockID)
                Dim farmDetail As New Farm()
                Call farmDetail.loadDetail(EditModes.Edit, paddockDetail.FarmID)
                Dim organisationDetail As New Organisation()
                ' The organisation name and the farm contact's address, joined by a comma and a
                ' space, become SubTradingNameAndTown; AdviserName is the contact's surname, a
                ' comma and a space, then the first name.
                Call organisationDetail.loadDetail(EditModes.Edit, farmDetail.OrganisationID)

                ' Trading Name + Trading Address
                ldfLabTest.SubTradingNameAndTown = organisationDetail.OrganisationName & ", " & farmDetail.Contact.Address
                ' Adviser
                ldfLabTest.AdviserName = farmDetail.Contact.Surname & ", " & farmDetail.Contact.FirstName
                ldfLabTest.AdviserEmail = farmDetail.Contact.Email

            End If
            'I need something, it could be a dummy, but I need 
            'something that is unique and it would be great if i could get primary farm contact info.
            'Logically it is the company do not normally share account information, but primary contact. 
            If m_barcode = "" Then
                ' With no barcode, a time stamp stands in: twelve digits made of two-digit year,
                ' month, day, hour, minute and second. "HH" is the 24-hour clock, so morning and
                ' afternoon give different digits. The "" test is also true when m_barcode is Nothing,
                ' because VB string comparison treats Nothing as "".
                ldfLabTest.SampleBarCode = Now.ToString("yyMMddHHmmss")
            Else
                ldfLabTest.SampleBarCode = m_barcode
            End If
            'I could make these up too
            ldfLabTest.TradingACName = "Sample Trading Account"
            ' Six digits from today's year, month and day, so exports made on the same day share a
            ' purchase order number.
            ldfLabTest.PurchaseOrderNo = Now.ToString("yyMMdd")
            ldfLabTest.LabReportNo = m_reportRef

            ' AnalysisDate is filled from the sample date, not from m_analysisDate, and
            ' ReceivedDate is today's date with its time at midnight.
            ldfLabTest.SamplingDate = m_sampleDate
            ldfLabTest.AnalysisDate = m_sampleDate
            ldfLabTest.ReceivedDate = Now.Date
            'In the near future more detailed information will be provided, 
            'however it is the same for all 4 test (lab fees are same) and will be the same for a long time, 
            'so it does not need to change dynamically each time an LDF is processed. 
            'The way I see it this is a quick way to get this process working as soon as possible.
            ldfLabTest.QUASARENTestCode = "S0001"
            ldfLabTest.LabTestCode = "Soil"
            ldfLabTest.TestTypeID = m_testTypeID

            ' Analyte rows come from a LabTestAnalyte node keyed by this test's ID, through its
            ' list query.
            Dim analyte As LabTestAnalyte = New LabTestAnalyte(LabTestAnalyte.KeyCols.LabTestID, m_labTestID)
            Dim dt As DataTable = analyte.getListRows()
            Dim idx As Integer
            ' Array sized to the row count: three rows give upper bound 2, and zero rows give
            ' upper bound -1, which ReDim turns into an empty array.
            ReDim ldfLabTest.Analyte(dt.Rows.Count - 1)
            idx = 0
            For Each dr As DataRow In dt.Rows
                Dim labResultAnalyte As LabResultSoilMateLabTestAnalyte = New LabResultSoilMateLabTestAnalyte()
                ' The analyte object goes into the array before its fields are set; being a
                ' reference, the stored entry still ends up filled.
                ldfLabTest.Analyte(idx) = labResultAnalyte
                labResultAnalyte.AnalyteID = dr("AnalyteID")
                labResultAnalyte.Analyte = dr("Analyte")
                ' A non-blank ResultText wins, otherwise the numeric ResultValue is exported; a
                ' row with ResultText "High" and ResultValue 3 exports "High".
                If DataUtil.isBlank(dr("ResultText")) Then
                    labResultAnalyte.Value = dr("ResultValue")
                Else
                    labResultAnalyte.Value = dr("ResultText")
                End If
                idx += 1
            Next

            Return ldfLabTest
        End Function
#End Region

#Region "Class Interface"
        ''' <summary>
        ''' Each field mirrors the LabTest column named in its comment, with that column's SQL type
        ''' and nullability.
        ''' </summary>
        Protected m_labTestID As Integer 'LabTest.LabTestID INT not null,
        Protected m_testTestType As TestTypeTypes
        Protected m_labTestRALTEVIA As LabTestRALTEVIA
        Protected m_labTestRALTEVIASoil As LabTestRALTEVIASoil
        Protected m_labTestRALTEVIAPlant As LabTestRALTEVIAPlant
        Protected m_labTestGroupID As Integer 'LabTest.LabTestGroupID INT not null,
        ''' <summary>
        ''' Held as Object so it can carry DBNull for a test without a paddock section, or the
        ''' section's integer ID otherwise.
        ''' </summary>
        Protected m_paddockSectionID As Object 'LabTest.PaddockSectionID INT null,
        Protected m_sequence As Integer 'LabTest.Sequence INT not null,
        Protected m_testTypeID As Integer 'LabTest.TestTypeID INT not null,
        Protected m_reportRef As String 'LabTest.ReportRef VARCHAR(20) not null,
        Protected m_sampleBagRef As String 'LabTest.SampleBagRef VARCHAR(20) not null,
        Protected m_sampleDate As Date 'LabTest.SampleDate DATETIME not null,
        ''' <summary>
        ''' The Object-typed date and GPS fields hold DBNull when their column is null; updateDetail
        ''' passes them through dateToNull and doubleToNull.
        ''' </summary>
        Protected m_plantingDate As Object 'LabTest.PlantingDate DATETIME null,
        Protected m_cropID As Integer 'LabTest.CropID INT not null,
        Protected m_cropOther As String 'LabTest.CropOther VARCHAR(50) null,
        Protected m_cropVariety As String 'LabTest.CropVariety VARCHAR(50) null,
        Protected m_growthStageID As Integer 'LabTest.GrowthStageID INT not null,
        Protected m_growthStageOther As String 'LabTest.GrowthStageOther VARCHAR(50) null,
        ''' <summary>
        ''' Sent to the database only on Add; an Edit uses that parameter slot for UpdateVer
        ''' instead.
        ''' </summary>
        Protected m_uniqueRefLocal As Guid  'LabTest.UniqueRefLocal uniqueidentifier not null,	
        ''' <summary>
        ''' Numeric form of ResultSources, set by addDetail from the constructor's source and read
        ''' back by getDetail; m_resultSource is separate and keeps the constructor's value.
        ''' </summary>
        Protected m_resultSourceID As Integer

        Protected m_barcode As String 'LabTest.Barcode VARCHAR(20) null	
        Protected m_analysisDate As Object 'LabTest.AnalysisDate DATETIME null,
        Protected m_receivedDate As Object 'LabTest.ReceivedDate DATETIME null,
        Protected m_lab_LatitudeGPS As String 'LabTest.Lab_LatitudeGPS VARCHAR(20) null,
        Protected m_lab_LongitudeGPS As String 'LabTest.Lab_LongitudeGPS VARCHAR(20) null,
        Protected m_lab_Altitude As String 'LabTest.Lab_Altitude VARCHAR(20) null,
        Protected m_lab_GridReference As String 'LabTest.Lab_GridReference VARCHAR(20) null,
        Protected m_latitudeGPS As Object 'LabTest.LatitudeGPS float null,
        Protected m_longitudeGPS As Object 'LabTest.LongitudeGPS float null,

        Public ReadOnly Property TestTestType() As TestTypeTypes
            Get
                Return m_testTestType
            End Get
        End Property
        ''' <summary>
        ''' Filled by getDetailAssociated; each stays Nothing unless its own load succeeds.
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
        ''' Set by loadDetail and formDetail before reading, and replaced by updateDetail with the
        ''' new key after an Add.
        ''' </summary>
        Public Overrides ReadOnly Property ID() As Integer
            Get
                Return m_labTestID
            End Get
        End Property
        ''' <summary>
        ''' Changes are accepted only when the node is keyed by PaddockSectionID; in every other
        ''' mode the value is dropped without an error, keeping the group from addDetail or
        ''' getDetail.
        ''' </summary>
        Public Property LabTestGroupID() As Integer
            Get
                Return m_labTestGroupID
            End Get
            Set(ByVal value As Integer)
                If m_keyCol = KeyCols.PaddockSectionID Then
                    If m_labTestGroupID <> value Then
                        m_labTestGroupID = value
                        m_modified = True
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Allowed for group-keyed nodes and for every SoilMate node; a RALTEVIA node keyed by
        ''' paddock section, or unkeyed, throws. compareObject decides equality, so setting the same
        ''' value leaves m_modified alone.
        ''' </summary>
        Public Property PaddockSectionID() As Object
            Get
                Return m_paddockSectionID
            End Get
            Set(ByVal value As Object)
                If m_keyCol = KeyCols.LabTestGroupID Or m_resultSource = ResultSources.SoilMate Then
                    If Not DataUtil.compareObject(m_paddockSectionID, value) Then
                        m_paddockSectionID = value
                        m_modified = True
                    End If
                Else
                    Throw New System.Exception("Unable to set LabTest PaddockSectionID in this mode")
                End If
            End Set
        End Property
        ''' <summary>
        ''' Every setter raises m_modified only when the new value differs from the stored one, so
        ''' assigning the same value again does not mark the record edited.
        ''' </summary>
        Public Property Sequence() As Integer
            Get
                Return m_sequence
            End Get
            Set(ByVal value As Integer)
                If m_sequence <> value Then
                    m_sequence = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property TestTypeID() As Integer
            Get
                Return m_testTypeID
            End Get
            Set(ByVal value As Integer)
                If m_testTypeID <> value Then
                    m_testTypeID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property ReportRef() As String
            Get
                Return m_reportRef
            End Get
            Set(ByVal value As String)
                ' VB's <> treats Nothing and "" as equal, so replacing Nothing with "" in a string
                ' property does not mark the record modified.
                If m_reportRef <> value Then
                    m_reportRef = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property SampleBagRef() As String
            Get
                Return m_sampleBagRef
            End Get
            Set(ByVal value As String)
                If m_sampleBagRef <> value Then
                    m_sampleBagRef = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property SampleDate() As Date
            Get
                Return m_sampleDate
            End Get
            Set(ByVal value As Date)
                If m_sampleDate <> value Then
                    m_sampleDate = value
                    m_modified = True
                End If
            End Set
        End Property
        ''' <summary>
        ''' Object-typed properties use DataUtil.compareObject instead of &lt;&gt;, since they may
        ''' hold DBNull.
        ''' </summary>
        Public Property PlantingDate() As Object
            Get
                Return m_plantingDate
            End Get
            Set(ByVal value As Object)
                If Not DataUtil.compareObject(m_plantingDate, value) Then
                    m_plantingDate = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property CropID() As Integer
            Get
                Return m_cropID
            End Get
            Set(ByVal value As Integer)
                If m_cropID <> value Then
                    m_cropID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property CropOther() As String
            Get
                Return m_cropOther
            End Get
            Set(ByVal value As String)
                If m_cropOther <> value Then
                    m_cropOther = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property CropVariety() As String
            Get
                Return m_cropVariety
            End Get
            Set(ByVal value As String)
                If m_cropVariety <> value Then
                    m_cropVariety = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property GrowthStageID() As Integer
            Get
                Return m_growthStageID
            End Get
            Set(ByVal value As Integer)
                If m_growthStageID <> value Then
                    m_growthStageID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property GrowthStageOther() As String
            Get
                Return m_growthStageOther
            End Get
            Set(ByVal value As String)
                If m_growthStageOther <> value Then
                    m_growthStageOther = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property UniqueRefLocal() As Guid
            Get
                Return m_uniqueRefLocal
            End Get
            Set(ByVal value As Guid)
                If Not DataUtil.compareObject(m_uniqueRefLocal, value) Then
                    m_uniqueRefLocal = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property ResultSourceID() As Integer
            Get
                Return m_resultSourceID
            End Get
            Set(ByVal value As Integer)
                If m_resultSourceID <> value Then
                    m_resultSourceID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Barcode() As String
            Get
                Return m_barcode
            End Get
            Set(ByVal value As String)
                If m_barcode <> value Then
                    m_barcode = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property AnalysisDate() As Object
            Get
                Return m_analysisDate
            End Get
            Set(ByVal value As Object)
                If Not DataUtil.compareObject(m_analysisDate, value) Then
                    m_analysisDate = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ReceivedDate() As Object
            Get
                Return m_receivedDate
            End Get
            Set(ByVal value As Object)
                If Not DataUtil.compareObject(m_receivedDate, value) Then
                    m_receivedDate = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Lab_LatitudeGPS() As String
            Get
                Return m_lab_LatitudeGPS
            End Get
            Set(ByVal value As String)
                If m_lab_LatitudeGPS <> value Then
                    m_lab_LatitudeGPS = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Lab_LongitudeGPS() As String
            Get
                Return m_lab_LongitudeGPS
            End Get
            Set(ByVal value As String)
                If m_lab_LongitudeGPS <> value Then
                    m_lab_LongitudeGPS = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Lab_Altitude() As String
            Get
                Return m_lab_Altitude
            End Get
            Set(ByVal value As String)
                If m_lab_Altitude <> value Then
                    m_lab_Altitude = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Lab_GridReference() As String
            Get
                Return m_lab_GridReference
            End Get
            Set(ByVal value As String)
                If m_lab_GridReference <> value Then
                    m_lab_GridReference = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property LatitudeGPS() As Object
            Get
                Return m_latitudeGPS
            End Get
            Set(ByVal value As Object)
                If Not DataUtil.compareObject(m_latitudeGPS, value) Then
                    m_latitudeGPS = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property LongitudeGPS() As Object
            Get
                Return m_longitudeGPS
            End Get
            Set(ByVal value As Object)
                If Not DataUtil.compareObject(m_longitudeGPS, value) Then
                    m_longitudeGPS = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Only Edit opens frmDetailLabTest, and only after loadDetail succeeds; any other mode,
        ''' Add included, returns Nothing with "Undefined edit mode" in LastError.
        ''' </summary>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
            m_editMode = editMode
            m_labTestID = nodeID
            Select Case m_editMode
                Case EditModes.Edit
                    If loadDetail(editMode, nodeID) Then
                        Return New frmDetailLabTest(Me)
                    Else
                        Return Nothing
                    End If
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString()
                    Return Nothing
            End Select
        End Function
        ''' <summary>
        ''' Sets the mode that updateDetail later uses to pick its stored procedure, so loadDetail
        ''' must run before updateDetail.
        ''' </summary>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
            m_editMode = editMode
            m_labTestID = nodeID

            ' Associated RALTEVIA objects are cleared first so a failed load cannot leave the previous
            ' test's data attached.
            m_testTestType = TestTypeTypes.Invalid
            m_labTestRALTEVIA = Nothing
            m_labTestRALTEVIASoil = Nothing
            m_labTestRALTEVIAPlant = Nothing

            Select Case m_editMode
                ' Add detail to the database
                Case EditModes.Add
                    ' Add fills defaults only, without touching the database; the row is created
                    ' later by updateDetail.
                    Return addDetail()
                    ' Edit existing detail
                Case EditModes.Edit
                    Return getDetail()
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString()
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Requires a key from KeyColumn and maps it onto the two parent columns: keyed
        ''' LabTestGroupID with KeyID 12 gives group 12 and a DBNull section, while keyed
        ''' PaddockSectionID with 12 gives group 0 and section 12.
        ''' </summary>
        Private Function addDetail() As Boolean
            If m_keyColumn = "" Then
                Throw (New InvalidKeyColumnException(0))
            End If

            Select Case m_keyCol
                Case KeyCols.LabTestGroupID
                    m_labTestGroupID = m_keyID
                    m_paddockSectionID = DBNull.Value
                Case KeyCols.PaddockSectionID
                    m_labTestGroupID = 0
                    m_paddockSectionID = m_keyID
                Case Else
                    Throw (New InvalidKeyColumnException(m_keyCol))
            End Select
            ' Zero IDs and empty strings are placeholders for the user to fill; validateDetail
            ' rejects the blank ReportRef until then.
            m_sequence = 0
            m_testTypeID = 0    'Invalid
            m_reportRef = ""
            m_sampleBagRef = ""
            Dim d As DateTime
            ' d holds DateTime's default value, the earliest date the type can represent.
            m_sampleDate = d    'Invalid
            m_plantingDate = DBNull.Value
            m_cropID = 0    'Invalid
            m_cropOther = Nothing
            m_cropVariety = Nothing
            m_growthStageID = 0
            m_growthStageOther = Nothing
            m_uniqueRefLocal = Nothing
            m_dateCreated = Nothing
            m_dateModified = Nothing
            m_updateVer = Nothing
            ' The source enum value is stored as its number: RALTEVIA is 1, SoilMate is 2.
            m_resultSourceID = CInt(m_resultSource)
            m_barcode = Nothing
            m_analysisDate = DBNull.Value
            m_receivedDate = DBNull.Value
            m_lab_LatitudeGPS = Nothing
            m_lab_LongitudeGPS = Nothing
            m_lab_Altitude = Nothing
            m_lab_GridReference = Nothing
            m_latitudeGPS = DBNull.Value
            m_longitudeGPS = DBNull.Value

            ' Cleared so a freshly defaulted record does not count as edited until a setter
            ' changes a field.
            m_modified = False
            Return True
        End Function
        ''' <summary>
        ''' Reads the row by m_labTestID and requires exactly one, so a missing ID reports
        ''' "Unexpected number of records returned 0".
        ''' </summary>
        Private Function getDetail() As Boolean
            Dim tbl As DataTable = m_dataUtil.getData("LabTest", "LabTestID", m_labTestID)
            If tbl Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
            If tbl.Rows.Count <> 1 Then
                m_lastError = "Unexpected number of records returned " & CStr(tbl.Rows.Count)
                Return False
            End If
            Dim dr As DataRow = tbl.Rows(0)
            Try
                ' NOT NULL columns are assigned directly; a DBNull in one of them, or a missing
                ' column, throws and is reported as "Invalid column - " with the exception text.
                ' Nullable strings go through convNullToNothing, while nullable dates and GPS
                ' values keep DBNull in their Object fields.
                m_labTestGroupID = dr("LabTestGroupID")
                m_paddockSectionID = dr("PaddockSectionID")
                m_sequence = dr("Sequence")
                m_testTypeID = dr("TestTypeID")
                m_reportRef = dr("ReportRef")
                m_sampleBagRef = dr("SampleBagRef")
                m_sampleDate = dr("SampleDate")
                m_plantingDate = dr("PlantingDate")
                m_cropID = dr("CropID")
                m_cropOther = DataUtil.convNullToNothing(dr("CropOther"))
                m_cropVariety = DataUtil.convNullToNothing(dr("CropVariety"))
                m_growthStageID = dr("GrowthStageID")
                m_growthStageOther = DataUtil.convNullToNothing(dr("GrowthStageOther"))
                m_uniqueRefLocal = dr("UniqueRefLocal")

                m_dateCreated = dr("DateCreated")
                m_dateModified = dr("DateModified")
                ' The row version read here is what updateDetail sends back on Edit.
                m_updateVer = dr("UpdateVer")
                m_resultSourceID = dr("ResultSourceID")
                m_barcode = DataUtil.convNullToNothing(dr("Barcode"))
                m_analysisDate = dr("AnalysisDate")
                m_receivedDate = dr("ReceivedDate")

                m_lab_LatitudeGPS = DataUtil.convNullToNothing(dr("Lab_LatitudeGPS"))
                m_lab_LongitudeGPS = DataUtil.convNullToNothing(dr("Lab_LongitudeGPS"))
                m_lab_Altitude = DataUtil.convNullToNothing(dr("Lab_Altitude"))
                m_lab_GridReference = DataUtil.convNullToNothing(dr("Lab_GridReference"))
                m_latitudeGPS = dr("LatitudeGPS")
                m_longitudeGPS = dr("LongitudeGPS")
                m_modified = False

                ' getDetailAssociated always returns True; RALTEVIA parts that fail to load are simply
                ' left as Nothing.
                If Not getDetailAssociated() Then
                    Return False
                End If

                Return True
            Catch ex As System.Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Requires loadDetail or formDetail first to set m_editMode: Add calls sp_LabTest_Add,
        ''' Edit calls sp_LabTest_Update, and any other mode fails before validation. The optional
        ''' transaction goes straight to executeSP.
        ''' </summary>
        Public Overrides Function updateDetail(Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
            Dim storedProcedure As String
            Select Case m_editMode
                Case EditModes.Add
                    storedProcedure = "sp_LabTest_Add"
                Case EditModes.Edit
                    storedProcedure = "sp_LabTest_Update"
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString() & ")"
                    Return False
            End Select

            If Not validateDetail() Then
                Return False
            End If

            ' Dim ps(24) declares 25 slots, indexes 0 to 24, one per stored procedure parameter,
            ' and each index below must be filled.
            Dim ps(24) As SqlClient.SqlParameter
            Dim pid As SqlClient.SqlParameter = Nothing

            Select Case m_editMode
                Case EditModes.Add
                    ' On Add the ID is an output parameter whose Value becomes m_labTestID after
                    ' success, so the object then refers to the new row.
                    pid = DataUtil.AddNewSQLParameter("@LabTestID", SqlDbType.Int, ParameterDirection.Output)
                Case EditModes.Edit
                    pid = DataUtil.AddNewSQLParameter("@LabTestID", m_labTestID, SqlDbType.Int)
            End Select

            ps(0) = pid
            ps(1) = DataUtil.AddNewSQLParameter("@LabTestGroupID", m_labTestGroupID, SqlDbType.Int)
            ' Nullable columns go through the DataUtil ToNull helpers, which receive the DBNull or
            ' Nothing kept in the fields.
            ps(2) = DataUtil.AddNewSQLParameter("@PaddockSectionID", DataUtil.intToNull(m_paddockSectionID), SqlDbType.Int)
            ps(3) = DataUtil.AddNewSQLParameter("@Sequence", m_sequence, SqlDbType.Int)
            ps(4) = DataUtil.AddNewSQLParameter("@TestTypeID", m_testTypeID, SqlDbType.Int)
            ps(5) = DataUtil.AddNewSQLParameter("@ReportRef", m_reportRef, SqlDbType.VarChar, 20)
            ps(6) = DataUtil.AddNewSQLParameter("@SampleBagRef", m_sampleBagRef, SqlDbType.VarChar, 20)
            ps(7) = DataUtil.AddNewSQLParameter("@SampleDate", m_sampleDate, SqlDbType.DateTime)
            ps(8) = DataUtil.AddNewSQLParameter("@PlantingDate", DataUtil.dateToNull(m_plantingDate), SqlDbType.DateTime)
            ps(9) = DataUtil.AddNewSQLParameter("@CropID", m_cropID, SqlDbType.Int)
            ps(10) = DataUtil.AddNewSQLParameter("@CropOther", DataUtil.stringToNull(m_cropOther), SqlDbType.VarChar, 50)
            ps(11) = DataUtil.AddNewSQLParameter("@CropVariety", DataUtil.stringToNull(m_cropVariety), SqlDbType.VarChar, 50)
            ps(12) = DataUtil.AddNewSQLParameter("@GrowthStageID", m_growthStageID, SqlDbType.Int)
            ps(13) = DataUtil.AddNewSQLParameter("@GrowthStageOther", DataUtil.stringToNull(m_growthStageOther), SqlDbType.VarChar, 50)

            ps(14) = DataUtil.AddNewSQLParameter("@ResultSourceID", m_resultSourceID, SqlDbType.Int)
            ps(15) = DataUtil.AddNewSQLParameter("@Barcode", DataUtil.stringToNull(m_barcode), SqlDbType.VarChar, 20)
            ps(16) = DataUtil.AddNewSQLParameter("@AnalysisDate", DataUtil.dateToNull(m_analysisDate), SqlDbType.DateTime)
            ps(17) = DataUtil.AddNewSQLParameter("@ReceivedDate", DataUtil.dateToNull(m_receivedDate), SqlDbType.DateTime)
            ps(18) = DataUtil.AddNewSQLParameter("@Lab_LatitudeGPS", DataUtil.stringToNull(m_lab_LatitudeGPS), SqlDbType.VarChar, 20)
            ps(19) = DataUtil.AddNewSQLParameter("@Lab_LongitudeGPS", DataUtil.stringToNull(m_lab_LongitudeGPS), SqlDbType.VarChar, 20)
            ps(20) = DataUtil.AddNewSQLParameter("@Lab_Altitude", DataUtil.stringToNull(m_lab_Altitude), SqlDbType.VarChar, 20)
            ps(21) = DataUtil.AddNewSQLParameter("@Lab_GridReference", DataUtil.stringToNull(m_lab_GridReference), SqlDbType.VarChar, 20)
            ps(22) = DataUtil.AddNewSQLParameter("@LatitudeGPS", DataUtil.doubleToNull(m_latitudeGPS), SqlDbType.Float)
            ps(23) = DataUtil.AddNewSQLParameter("@LongitudeGPS", DataUtil.doubleToNull(m_longitudeGPS), SqlDbType.Float)

            ' Slot 24 differs by mode: Add sends UniqueRefLocal, every other mode sends the
            ' UpdateVer timestamp read by getDetail.
            Select Case m_editMode
                Case EditModes.Add
                    ps(24) = DataUtil.AddNewSQLParameter("@UniqueRefLocal", DataUtil.guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
                Case Else
                    ps(24) = DataUtil.AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
            End Select
            Try
                ' executeSP reports failure by returning False with its own lastError; any
                ' exception is caught and its message stored instead.
                If m_dataUtil.executeSP(storedProcedure, ps, transaction) Then
                    Select Case m_editMode
                        Case EditModes.Add
                            m_labTestID = pid.Value
                    End Select
                    Return True
                Else
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Catch ex As System.Exception
                m_lastError = ex.Message
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Checks run in order and the first failure sets LastError: ReportRef required,
        ''' SampleBagRef required only for ShowSMEA licences, SampleDate required, PlantingDate
        ''' optional.
        ''' </summary>
        Private Function validateDetail() As Boolean
            If Not DataUtil.validateString(m_reportRef, False) Then
                m_lastError = "Report reference must not be blank"
                Return False
            End If
            ' With a blank bag reference and ShowSMEA False the condition is False, so the check
            ' passes.
            If Not DataUtil.validateString(m_sampleBagRef, False) And g_currentUserLicenceDetail.ShowSMEA Then
                m_lastError = "Sample Bag reference must not be blank"
                Return False
            End If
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
        ''' All IDs are validated before any is deleted, so one blocked ID stops the whole batch.
        ''' During deletion a failure returns False after the earlier IDs were already deleted,
        ''' unless the caller's transaction is rolled back; an empty list deletes nothing and
        ''' returns True.
        ''' </summary>
        Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlClient.SqlTransaction = Nothing) As Boolean
            Dim itemID As Integer
            For Each itemID In IDCollection
                If Not validateDeleteDetail(itemID) Then
                    Return False
                End If
            Next
            For Each itemID In IDCollection
                Dim ps(1) As SqlClient.SqlParameter
                ps(0) = New SqlClient.SqlParameter("@LabTestID", itemID)
                ' ForceDelete is always False here.
                ps(1) = New SqlClient.SqlParameter("@ForceDelete", False)
                Dim deleteOK As Boolean = m_dataUtil.executeSP("sp_LabTest_Delete", ps, transaction)
                If Not deleteOK Then
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If
            Next
            ' Reached only after every delete succeeded, with the whole ID list.
            Call DataUtil.sendDeletionToCornerPost("LabTest", IDCollection)
            Return True
        End Function
        ''' <summary>
        ''' Three checks per ID: rows in RecommendationEvaluation or
        ''' vw_LabTest_Prelogged_Recommendation block the delete, and linked pre-logged rows ask the
        ''' user, once for each ID that has them.
        ''' </summary>
        Private Function validateDeleteDetail(ByVal labTestID As Integer) As Boolean
            m_lastError = ""
            Dim tbl As DataTable = m_dataUtil.getData("RecommendationEvaluation", "LabTestID", labTestID)
            If tbl Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            ElseIf tbl.Rows.Count > 0 Then
                m_lastError = "Unable to delete Lab Test/s because one or more Recommendations exist for this lab test."
                Return False
            End If
            tbl = m_dataUtil.getData("vw_LabTest_Prelogged_Recommendation", "LabTestID", labTestID)
            If tbl Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            ElseIf tbl.Rows.Count > 0 Then
                m_lastError = "Unable to delete Lab Test/s because one or more Recommendations exist for this lab test."
                Return False
            End If

            ' Could delete the details from the Lab Test Pre-logged table but need to be carefull the LabTestID may exist in other tables.

            tbl = m_dataUtil.getData("LabTestPrelogged", "LabTestID", labTestID)
            If tbl Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            ElseIf tbl.Rows.Count > 0 Then
                Dim errMsg As String = "Pre-logged Lab Test details exist for this Lab Test/s, these details will be deleted." & ControlChars.NewLine
                errMsg += "Select ""No"" to cancel the delete and allow you to detach the results seperately." & ControlChars.NewLine
                errMsg += "Select ""Yes"" to continue and delete All Lab Test details."

                ' Any answer but Yes cancels with "Operation canceled by User."; Yes lets this ID
                ' pass.
                If Not System.Windows.Forms.MessageBox.Show(errMsg, ApplicationTitle, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = DialogResult.Yes Then
                    m_lastError = "Operation canceled by User."
                    Return False
                End If
            End If

            Return True
        End Function
#End Region

#Region "Class Implementation"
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
        ''' The child folder lists the test's analytes and recommendations, both keyed by this node
        ''' ID.
        ''' </summary>
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Dim folder As Folder = New Folder("Folder", nodeID)
            folder.addNode("Analytes", New LabTestAnalyte(LabTestAnalyte.KeyCols.LabTestID, nodeID))
            folder.addNode("Recommendations", New Recommendation(Recommendation.KeyCols.LabTestID, nodeID))
            Return folder
        End Function
        Public Overrides Function getColumnID() As String
            Return NodeKeyName
        End Function
        ''' <summary>
        ''' SoilMate nodes use Barcode; every other source uses Name.
        ''' </summary>
        Public Overrides Function getColumnName() As String
            Select Case m_resultSource
                Case ResultSources.SoilMate
                    Return "Barcode"
                Case Else
                    Return "Name"
            End Select
        End Function
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            Dim cols As ExplorerListColumnCollection = New ExplorerListColumnCollection()
            With cols
                ' The first column depends on the source: Sequence for RALTEVIA, Barcode for SoilMate.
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
            Return cols
        End Function
        ''' <summary>
        ''' Returns the defaults, built anew on each call.
        ''' </summary>
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            Return defaultListColumns()
        End Function
        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

        End Sub
        ''' <summary>
        ''' Filters by the key column and ID set through KeyColumn.
        ''' </summary>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
            Dim dt As DataTable
            Select Case m_resultSource
                Case ResultSources.RALTEVIA
                    ' RALTEVIA rows are fetched in the stored sort order and then re-sorted by
                    ' ReportRef ascending, so ReportRef decides the final order.
                    dt = m_dataUtil.getData("vw_LabTest_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
                    dt = m_dataUtil.SortDataTable(dt, "ReportRef", SortSequences.Ascending)
                Case ResultSources.SoilMate
                    dt = m_dataUtil.getData("vw_LabTest_List_NotPrelogged", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
                Case Else
                    m_lastError = "Invalid ResultSource (" & CStr(CInt(m_resultSource)) & ")"
                    Return Nothing
            End Select
            ' A Nothing from getData is returned as is, with the data layer's error copied into
            ' LastError.
            If dt Is Nothing Then
                m_lastError = m_dataUtil.lastError
            End If
            Return dt
        End Function
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
        End Sub
        ''' <summary>
        ''' Runs sp_GetFarmFromLabTest with FarmID as an output parameter started at 0; a failed
        ''' call also returns 0, so LastError is the only way to tell failure apart.
        ''' </summary>
        Public Function GetFarmID(ByVal LabTestID As Long) As Long
            Dim ps(1) As SqlClient.SqlParameter
            ps(0) = New SqlClient.SqlParameter("@LabTestID", LabTestID)
            ps(1) = New SqlClient.SqlParameter("@FarmID", 0)
            ps(1).Direction = ParameterDirection.Output
            Dim functionOK As Boolean = m_dataUtil.executeSP("sp_GetFarmFromLabTest", ps, Nothing)
            If Not functionOK Then
                m_lastError = m_dataUtil.lastError
                Return 0
            End If
            Return ps(1).Value
        End Function

        ''' <summary>
        ''' Loads the three RALTEVIA parts by this test's ID independently; any that fails stays
        ''' Nothing, and the fields are assigned together at the end. The plant part is given this
        ''' LabTest.
        ''' </summary>
        Private Function getDetailAssociated() As Boolean
            Dim raltevia As LabTestRALTEVIA = New LabTestRALTEVIA()
            If Not raltevia.loadDetail(EditModes.Edit, m_labTestID) Then
                raltevia = Nothing
            End If

            Dim ralteviaSoil As LabTestRALTEVIASoil = New LabTestRALTEVIASoil()
            If Not ralteviaSoil.loadDetail(EditModes.Edit, m_labTestID) Then
                ralteviaSoil = Nothing
            End If

            Dim ralteviaPlant As LabTestRALTEVIAPlant = New LabTestRALTEVIAPlant(Me)
            If Not ralteviaPlant.loadDetail(EditModes.Edit, m_labTestID) Then
                ralteviaPlant = Nothing
            End If

            m_labTestRALTEVIA = raltevia
            m_labTestRALTEVIASoil = ralteviaSoil
            m_labTestRALTEVIAPlant = ralteviaPlant

            Return True
        End Function

        ''' <summary>
        ''' Collects paddock section IDs reachable from this loaded test through its own section,
        ''' its recommendations and the other tests of its group. LabTests and Recommendations are
        ''' visited lists shared across recursive calls and must arrive sorted by LongComparer,
        ''' since BinarySearch is used on them; each Add is followed by Sort to keep that order.
        ''' </summary>
        Public Function GetPaddockSections(ByVal LabTests As System.Collections.ArrayList, ByVal Recommendations As System.Collections.ArrayList) As ArrayList Implements IGetPaddockSections.GetPaddockSections
            Dim paddockSections As ArrayList = New ArrayList()
            Dim dr As DataRow

            ' Marking this test visited before recursing stops cycles, such as test 5 reaching a
            ' recommendation whose walk leads back to test 5.
            If LabTests.BinarySearch(m_labTestID, New LongComparer()) < 0 Then
                LabTests.Add(m_labTestID)
                LabTests.Sort(New LongComparer)
            End If

            If Not TypeOf (m_paddockSectionID) Is DBNull Then
                ' paddockSections is new for each call, so this duplicate check covers only
                ' sections found in this call.
                If paddockSections.BinarySearch(m_paddockSectionID, New LongComparer()) < 0 Then
                    paddockSections.Add(m_paddockSectionID)
                    paddockSections.Sort(New LongComparer)
                End If
            End If

            ' Each evaluation row can add one section and one recommendation.
            Dim dt As DataTable = m_dataUtil.getData("vw_RecommendationEvaluation_List", "LabTestID", m_labTestID)

            For Each dr In dt.Rows
                Dim rowPaddockSectionID As Object = dr("PaddockSectionID")
                Dim recommendationID As Object = dr("RecommendationID")

                If Not TypeOf (rowPaddockSectionID) Is DBNull Then
                    If paddockSections.BinarySearch(rowPaddockSectionID, New LongComparer()) < 0 Then
                        paddockSections.Add(rowPaddockSectionID)
                        paddockSections.Sort(New LongComparer)
                    End If
                End If

                If Not TypeOf (recommendationID) Is DBNull Then
                    If Recommendations.BinarySearch(recommendationID, New LongComparer()) < 0 Then
                        Recommendations.Add(recommendationID)
                        Recommendations.Sort(New LongComparer)

                        ' New recommendations are marked before their own walk, and their sections
                        ' are merged with AddRange, which skips the duplicate check, so a section
                        ' reached by two routes can appear twice.
                        Dim recommendationDetail As Recommendation = New Recommendation()
                        recommendationDetail.loadDetail(EditModes.Edit, recommendationID)
                        paddockSections.AddRange(recommendationDetail.GetPaddockSections(LabTests, Recommendations))
                        paddockSections.Sort(New LongComparer)
                    End If
                End If

            Next
            ' The other tests in the same LabTestGroupID are walked too. This constructor sets the
            ' RALTEVIA source, so the rows come from vw_LabTest_List.
            If m_labTestGroupID = 0 Then Return paddockSections
            Dim groupLabTest As LabTest = New LabTest(KeyCols.LabTestGroupID, m_labTestGroupID)
            ' Example: test 5 in group 2 with test 7. Test 7 is unvisited, so it is added, loaded
            ' and walked; in 7's walk both 5 and 7 are already in LabTests, which ends the
            ' recursion.
            For Each dr In groupLabTest.getListRows().Rows
                If LabTests.BinarySearch(dr("LabTestID"), New LongComparer()) < 0 Then
                    LabTests.Add(dr("LabTestID"))
                    LabTests.Sort(New LongComparer)
                    ' Siblings are loaded with this node's own source, even though the group list
                    ' itself came from the RALTEVIA view.
                    Dim TheLabTest As LabTest = New LabTest(m_resultSource)
                    TheLabTest.loadDetail(EditModes.Edit, dr("LabTestID"))
                    paddockSections.AddRange(TheLabTest.GetPaddockSections(LabTests, Recommendations))
                    paddockSections.Sort(New LongComparer)
                End If
            Next
            Return paddockSections
        End Function

        Public Function getLabTestLab() As Ref_Lab
            Return getLabTestLab(m_labTestID)
        End Function

        ''' <summary>
        ''' Static locals in an instance method belong to this LabTest object, so each instance
        ''' caches the lab of one test ID at a time and asking for another ID replaces it.
        ''' </summary>
        Public Function getLabTestLab(ByVal LabTestID As Integer) As Ref_Lab
            Static cachedLab As Ref_Lab = Nothing
            Static cachedLabTestID As Integer = -1
            Dim m_labTest As SoilMate.Linq.LabTest
            Dim db As SoilMate_LinqDataContext

            ' The cache is used only when it holds a lab for the same ID; a Nothing lab is never
            ' treated as cached, so the query runs again.
            If Not (cachedLab IsNot Nothing AndAlso cachedLabTestID = LabTestID) Then
                db = New SoilMate_LinqDataContext(g_connectionString)

                ' Takes the first LabTest with the ID through LINQ to SQL; the lab is then reached
                ' through the test's TestType and its Ref_Lab.
                m_labTest = (From m_labTestT In db.LabTests
                            Where m_labTestT.LabTestID = LabTestID).FirstOrDefault()

                ' A missing test shows a warning and returns Nothing without touching the cache.
                If m_labTest Is Nothing Then
                    System.Windows.Forms.MessageBox.Show("Unexpected Error in getLabTestLab - LabTestID " & LabTestID & " is missing", ApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                    Return Nothing
                End If

                cachedLabTestID = LabTestID
                cachedLab = m_labTest.TestType.Ref_Lab
            End If

            Return cachedLab
        End Function

        ''' <summary>
        ''' Returns Nothing, since badAnalyteID is never given a value, when the lab, its
        ''' AnalyteID_SoilTextureOut or this test's result for that analyte is missing.
        ''' </summary>
        Public Function getSMEASoilTextureID() As Integer?
            Dim lab As Ref_Lab = getLabTestLab()
            Dim analyte As SoilMate.Linq.LabTestAnalyte
            Dim badAnalyteID As Integer?

            If lab Is Nothing Then
                Return badAnalyteID
            End If

            If lab.AnalyteID_SoilTextureOut Is Nothing Then
                Return badAnalyteID
            End If

            ' ID is this instance's m_labTestID, so the test must be loaded or its ID set first.
            analyte = getAnalyteResult(ID, lab.AnalyteID_SoilTextureOut.Value)
            If analyte Is Nothing Then
                Return badAnalyteID
            End If

            ' A text result wins and is converted by convNullableInteger; otherwise the numeric
            ' value goes through CInt, which rounds to the nearest integer with halves to even:
            ' 4.6 gives 5, 2.5 gives 2.
            If DataUtil.isBlank(analyte.ResultText) Then
                If analyte.ResultValue IsNot Nothing Then
                    Return CInt(analyte.ResultValue.Value)
                End If
            Else
                Return DataUtil.convNullableInteger(analyte.ResultText)
            End If

            Return badAnalyteID
        End Function

        ''' <summary>
        ''' Opens a new data context per call and returns the first row matching both IDs, or
        ''' Nothing when the test has no result for that analyte.
        ''' </summary>
        Public Function getAnalyteResult(ByVal LabTestID As Integer, ByVal AnalyteID As Integer) As SoilMate.Linq.LabTestAnalyte
            Dim m_labTestAnalyte As SoilMate.Linq.LabTestAnalyte
            Dim db As SoilMate_LinqDataContext = New SoilMate_LinqDataContext(g_connectionString)

            m_labTestAnalyte = (From m_analyte In db.LabTestAnalytes
                                Where m_analyte.LabTestID = LabTestID And m_analyte.AnalyteID = AnalyteID).FirstOrDefault()

            Return m_labTestAnalyte
        End Function

#End Region

    End Class
End Namespace
