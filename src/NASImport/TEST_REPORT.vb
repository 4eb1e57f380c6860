' Maps rows of the TEST_REPORT table into objects and presents each one as a row in a
' DevComponents AdvTree. GetAll builds a SELECT from optional where and order clauses and runs it
' through SqlHelperAccess against NASImportHelper.ConnectionString. It turns each returned row
' into an object through the DataRow constructor. GetAllChildren loads the reports of one paddock,
' links each back to that paddock and fills its two analyte lists; within this class that is the
' only place Parent and the lists are set. GetColumnHeaders and GetTreeNode supply matching
' headers and cells, and the LabTest field decides whether a node offers a checkbox or shows the
' report as already imported.
Imports SoilMate.Linq

Namespace NASImport
    Partial Public Class TEST_REPORT
        Inherits NASEntity


#Region " Member Variables "
        ''' <summary>
        ''' String fields start as empty strings, yet the DataRow constructor stores Nothing for a
        ''' null column, so a consumer can meet either "" or Nothing for a missing text value
        ''' depending on how the object was built.
        ''' </summary>
        Private m_CropSampled As String = ""
        Private m_RALTEVIAAltitude As String = ""
        ''' <summary>
        ''' Numeric and date fields use Nullable so a null column stays apart from zero: a null
        ''' RALTEVIAClover gives HasValue False, while a stored 0 gives HasValue True with value 0.
        ''' </summary>
        Private m_RALTEVIAClover As Nullable(Of Double) = Nothing
        Private m_RALTEVIACrop As Nullable(Of Integer) = Nothing
        Private m_RALTEVIACropBeforeLast As Nullable(Of Integer) = Nothing
        Private m_RALTEVIACropLast As Nullable(Of Integer) = Nothing
        Private m_RALTEVIAGrazing As Nullable(Of Integer) = Nothing
        Private m_RALTEVIAGridReference As String = ""
        Private m_RALTEVIALatitude As String = ""
        Private m_RALTEVIALongitude As String = ""
        Private m_RALTEVIAMonth As Nullable(Of Integer) = Nothing
        Private m_RALTEVIAPercentLegume As Nullable(Of Double) = Nothing
        Private m_RALTEVIATargetYeild As Nullable(Of Double) = Nothing
        ''' <summary>
        ''' RALTEVIATestImport, InterpretationIntended and Interpreted start as False rather than
        ''' Nothing. An object built without a row reports HasValue as True, while one loaded from a
        ''' null column reports False.
        ''' </summary>
        Private m_RALTEVIATestImport As Nullable(Of Boolean) = False
        Private m_RALTEVIAZone As Nullable(Of Integer) = Nothing
        Private m_DateCreated As Nullable(Of DateTime) = Nothing
        Private m_GPSLatitude As String = ""
        Private m_GPSLongitude As String = ""
        Private m_GrowthStage As String = ""
        Private m_ID As Nullable(Of Integer) = Nothing
        Private m_InterpretationIntended As Nullable(Of Boolean) = False
        Private m_Interpreted As Nullable(Of Boolean) = False
        Private m_LabUserID As String = ""
        Private m_PaddockID As Nullable(Of Integer) = Nothing
        Private m_PlantingDate As Nullable(Of DateTime) = Nothing
        Private m_SampleBagNo As String = ""
        Private m_SampleDate As Nullable(Of DateTime) = Nothing
        Private m_SampleDepthFrom As Nullable(Of Double) = Nothing
        Private m_SampleDepthTo As Nullable(Of Double) = Nothing
        Private m_SectionOfField As String = ""
        Private m_SpecialQuoteNo As String = ""
        Private m_TestOrderNo As String = ""
        Private m_TestReportNo As String = ""
        Private m_TestTypeID As String = ""
        ''' <summary>
        ''' Paddock whose query produced this report; GetAllChildren assigns it, and it stays
        ''' Nothing for reports loaded by GetAll alone.
        ''' </summary>
        Public Parent As PADDOCK
        ''' <summary>
        ''' Analyte rows whose TestReportID equals this report's ID; filled by GetAllChildren and
        ''' Nothing until then, so code reading it after a plain GetAll must expect Nothing rather
        ''' than an empty list.
        ''' </summary>
        Public Test_Report_Analyte_CCollection As List(Of TEST_REPORT_ANALYTE_C)
        ''' <summary>
        ''' Filled alongside the C list in GetAllChildren through
        ''' TEST_REPORT_ANALYTE_D.GetAllChildren; Nothing until then.
        ''' </summary>
        Public Test_Report_Analyte_DCollection As List(Of TEST_REPORT_ANALYTE_D)
        ''' <summary>
        ''' Matching record on the SoilMate side; GetTreeNode treats Nothing as not yet imported and
        ''' anything else as already imported, so whatever pairs reports with lab tests must set
        ''' this before the tree node is built.
        ''' </summary>
        Public LabTest As Linq.LabTest = Nothing
        Public SeasonYear As SeasonYear = Nothing
#End Region

#Region " Constructors "
        ''' <summary>
        ''' Leaves every field at its declared default: text "", nullable numbers and dates Nothing,
        ''' the three flags False, and the parent, lists and LabTest Nothing.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copies every argument straight into its field with no checks or defaults, so passing
        ''' Nothing for a text or flag argument replaces the "" or False the field would otherwise
        ''' start with.
        ''' </summary>
        Public Sub New(ByVal CropSampled As String, ByVal RALTEVIAAltitude As String, ByVal RALTEVIAClover As Nullable(Of Double), ByVal RALTEVIACrop As Nullable(Of Integer), ByVal RALTEVIACropBeforeLast As Nullable(Of Integer), ByVal RALTEVIACropLast As Nullable(Of Integer), ByVal RALTEVIAGrazing As Nullable(Of Integer), ByVal RALTEVIAGridReference As String, ByVal RALTEVIALatitude As String, ByVal RALTEVIALongitude As String, ByVal RALTEVIAMonth As Nullable(Of Integer), ByVal RALTEVIAPercentLegume As Nullable(Of Double), ByVal RALTEVIATargetYeild As Nullable(Of Double), ByVal RALTEVIATestImport As Nullable(Of Boolean), ByVal RALTEVIAZone As Nullable(Of Integer), ByVal DateCreated As Nullable(Of DateTime), ByVal GPSLatitude As String, ByVal GPSLongitude As String, ByVal GrowthStage As String, ByVal ID As Nullable(Of Integer), ByVal InterpretationIntended As Nullable(Of Boolean), ByVal Interpreted As Nullable(Of Boolean), ByVal LabUserID As String, ByVal PaddockID As Nullable(Of Integer), ByVal PlantingDate As Nullable(Of DateTime), ByVal SampleBagNo As String, ByVal SampleDate As Nullable(Of DateTime), ByVal SampleDepthFrom As Nullable(Of Double), ByVal SampleDepthTo As Nullable(Of Double), ByVal SectionOfField As String, ByVal SpecialQuoteNo As String, ByVal TestOrderNo As String, ByVal TestReportNo As String, ByVal TestTypeID As String)
            m_CropSampled = CropSampled
            m_RALTEVIAAltitude = RALTEVIAAltitude
            m_RALTEVIAClover = RALTEVIAClover
            m_RALTEVIACrop = RALTEVIACrop
            m_RALTEVIACropBeforeLast = RALTEVIACropBeforeLast
            m_RALTEVIACropLast = RALTEVIACropLast
            m_RALTEVIAGrazing = RALTEVIAGrazing
            m_RALTEVIAGridReference = RALTEVIAGridReference
            m_RALTEVIALatitude = RALTEVIALatitude
            m_RALTEVIALongitude = RALTEVIALongitude
            m_RALTEVIAMonth = RALTEVIAMonth
            m_RALTEVIAPercentLegume = RALTEVIAPercentLegume
            m_RALTEVIATargetYeild = RALTEVIATargetYeild
            m_RALTEVIATestImport = RALTEVIATestImport
            m_RALTEVIAZone = RALTEVIAZone
            m_DateCreated = DateCreated
            m_GPSLatitude = GPSLatitude
            m_GPSLongitude = GPSLongitude
            m_GrowthStage = GrowthStage
            m_ID = ID
            m_InterpretationIntended = InterpretationIntended
            m_Interpreted = Interpreted
            m_LabUserID = LabUserID
            m_PaddockID = PaddockID
            m_PlantingDate = PlantingDate
            m_SampleBagNo = SampleBagNo
            m_SampleDate = SampleDate
            m_SampleDepthFrom = SampleDepthFrom
            m_SampleDepthTo = SampleDepthTo
            m_SectionOfField = SectionOfField
            m_SpecialQuoteNo = SpecialQuoteNo
            m_TestOrderNo = TestOrderNo
            m_TestReportNo = TestReportNo
            m_TestTypeID = TestTypeID
        End Sub


        ''' <summary>
        ''' Fills each field from the column of the same name. The DataRow indexer throws for a
        ''' column the row does not have, so the row must come from a table carrying all these
        ''' columns, as the SELECT * in GetAll provides. Each non-null value is converted to the
        ''' field's type by Visual Basic's implicit conversion from Object.
        ''' </summary>
        Public Sub New(ByVal Data As DataRow)
            ' A DBNull column gives Nothing, not the field's starting value: a null CropSampled
            ' leaves Nothing rather than "", and a null RALTEVIAMonth leaves a Nullable with
            ' HasValue False.
            If Not TypeOf Data("CropSampled") Is DBNull Then
                m_CropSampled = Data("CropSampled")
            Else
                m_CropSampled = Nothing
            End If
            If Not TypeOf Data("RALTEVIAAltitude") Is DBNull Then
                m_RALTEVIAAltitude = Data("RALTEVIAAltitude")
            Else
                m_RALTEVIAAltitude = Nothing
            End If
            If Not TypeOf Data("RALTEVIAClover") Is DBNull Then
                m_RALTEVIAClover = Data("RALTEVIAClover")
            Else
                m_RALTEVIAClover = Nothing
            End If
            If Not TypeOf Data("RALTEVIACrop") Is DBNull Then
                m_RALTEVIACrop = Data("RALTEVIACrop")
            Else
                m_RALTEVIACrop = Nothing
            End If
            If Not TypeOf Data("RALTEVIACropBeforeLast") Is DBNull Then
                m_RALTEVIACropBeforeLast = Data("RALTEVIACropBeforeLast")
            Else
                m_RALTEVIACropBeforeLast = Nothing
            End If
            If Not TypeOf Data("RALTEVIACropLast") Is DBNull Then
                m_RALTEVIACropLast = Data("RALTEVIACropLast")
            Else
                m_RALTEVIACropLast = Nothing
            End If
            If Not TypeOf Data("RALTEVIAGrazing") Is DBNull Then
                m_RALTEVIAGrazing = Data("RALTEVIAGrazing")
            Else
                m_RALTEVIAGrazing = Nothing
            End If
            If Not TypeOf Data("RALTEVIAGridReference") Is DBNull Then
                m_RALTEVIAGridReference = Data("RALTEVIAGridReference")
            Else
                m_RALTEVIAGridReference = Nothing
            End If
            If Not TypeOf Data("RALTEVIALatitude") Is DBNull Then
                m_RALTEVIALatitude = Data("RALTEVIALatitude")
            Else
                m_RALTEVIALatitude = Nothing
            End If
            If Not TypeOf Data("RALTEVIALongitude") Is DBNull Then
                m_RALTEVIALongitude = Data("RALTEVIALongitude")
            Else
                m_RALTEVIALongitude = Nothing
            End If
            If Not TypeOf Data("RALTEVIAMonth") Is DBNull Then
                m_RALTEVIAMonth = Data("RALTEVIAMonth")
            Else
                m_RALTEVIAMonth = Nothing
            End If
            If Not TypeOf Data("RALTEVIAPercentLegume") Is DBNull Then
                m_RALTEVIAPercentLegume = Data("RALTEVIAPercentLegume")
            Else
                m_RALTEVIAPercentLegume = Nothing
            End If
            If Not TypeOf Data("RALTEVIATargetYeild") Is DBNull Then
                m_RALTEVIATargetYeild = Data("RALTEVIATargetYeild")
            Else
                m_RALTEVIATargetYeild = Nothing
            End If
            If Not TypeOf Data("RALTEVIATestImport") Is DBNull Then
                m_RALTEVIATestImport = Data("RALTEVIATestImport")
            Else
                m_RALTEVIATestImport = Nothing
            End If
            If Not TypeOf Data("RALTEVIAZone") Is DBNull Then
                m_RALTEVIAZone = Data("RALTEVIAZone")
            Else
                m_RALTEVIAZone = Nothing
            End If
            If Not TypeOf Data("DateCreated") Is DBNull Then
                m_DateCreated = Data("DateCreated")
            Else
                m_DateCreated = Nothing
            End If
            If Not TypeOf Data("GPSLatitude") Is DBNull Then
                m_GPSLatitude = Data("GPSLatitude")
            Else
                m_GPSLatitude = Nothing
            End If
            If Not TypeOf Data("GPSLongitude") Is DBNull Then
                m_GPSLongitude = Data("GPSLongitude")
            Else
                m_GPSLongitude = Nothing
            End If
            If Not TypeOf Data("GrowthStage") Is DBNull Then
                m_GrowthStage = Data("GrowthStage")
            Else
                m_GrowthStage = Nothing
            End If
            ' ID is the key the analyte children are matched on;
            ' TEST_REPORT_ANALYTE_C.GetAllChildren filters on TestReportID equal to this value.
            If Not TypeOf Data("ID") Is DBNull Then
                m_ID = Data("ID")
            Else
                m_ID = Nothing
            End If
            If Not TypeOf Data("InterpretationIntended") Is DBNull Then
                m_InterpretationIntended = Data("InterpretationIntended")
            Else
                m_InterpretationIntended = Nothing
            End If
            If Not TypeOf Data("Interpreted") Is DBNull Then
                m_Interpreted = Data("Interpreted")
            Else
                m_Interpreted = Nothing
            End If
            If Not TypeOf Data("LabUserID") Is DBNull Then
                m_LabUserID = Data("LabUserID")
            Else
                m_LabUserID = Nothing
            End If
            ' PaddockID is the column GetAllChildren filters on to gather one paddock's reports.
            If Not TypeOf Data("PaddockID") Is DBNull Then
                m_PaddockID = Data("PaddockID")
            Else
                m_PaddockID = Nothing
            End If
            If Not TypeOf Data("PlantingDate") Is DBNull Then
                m_PlantingDate = Data("PlantingDate")
            Else
                m_PlantingDate = Nothing
            End If
            If Not TypeOf Data("SampleBagNo") Is DBNull Then
                m_SampleBagNo = Data("SampleBagNo")
            Else
                m_SampleBagNo = Nothing
            End If
            If Not TypeOf Data("SampleDate") Is DBNull Then
                m_SampleDate = Data("SampleDate")
            Else
                m_SampleDate = Nothing
            End If
            If Not TypeOf Data("SampleDepthFrom") Is DBNull Then
                m_SampleDepthFrom = Data("SampleDepthFrom")
            Else
                m_SampleDepthFrom = Nothing
            End If
            If Not TypeOf Data("SampleDepthTo") Is DBNull Then
                m_SampleDepthTo = Data("SampleDepthTo")
            Else
                m_SampleDepthTo = Nothing
            End If
            If Not TypeOf Data("SectionOfField") Is DBNull Then
                m_SectionOfField = Data("SectionOfField")
            Else
                m_SectionOfField = Nothing
            End If
            If Not TypeOf Data("SpecialQuoteNo") Is DBNull Then
                m_SpecialQuoteNo = Data("SpecialQuoteNo")
            Else
                m_SpecialQuoteNo = Nothing
            End If
            If Not TypeOf Data("TestOrderNo") Is DBNull Then
                m_TestOrderNo = Data("TestOrderNo")
            Else
                m_TestOrderNo = Nothing
            End If
            ' TestReportNo has no DBNull check, so every row reaching here must hold a value for
            ' it; a DBNull cannot be converted to String and stops construction with an exception.
            m_TestReportNo = Data("TestReportNo")
            If Not TypeOf Data("TestTypeID") Is DBNull Then
                m_TestTypeID = Data("TestTypeID")
            Else
                m_TestTypeID = Nothing
            End If
        End Sub


        Public Shared Function GetAll() As List(Of TEST_REPORT)
            ' Returns every row of the table in whatever order the database yields, with no
            ' parameters.
            Return GetAll("", "")
        End Function


        Public Shared Function GetAll(ByVal WhereClause As String) As List(Of TEST_REPORT)
            ' Filters without ordering; the where text is used as given apart from trimming.
            Return GetAll(WhereClause, "")
        End Function

        ''' <summary>
        ''' Builds the query text, runs it and maps each row. Example: WhereClause "PaddockID = 7"
        ''' and OrderByClause "TestReportNo" give "SELECT * FROM TEST_REPORT WHERE PaddockID = 7
        ''' Order By TestReportNo"; two empty strings give the bare SELECT. The clauses are inserted
        ''' as text, and commandParameters go unchanged to SqlHelperAccess.ExecuteDataset together
        ''' with it.
        ''' </summary>
        Public Shared Function GetAll(ByVal WhereClause As String, ByVal OrderByClause As String, ByVal ParamArray commandParameters() As OleDb.OleDbParameter) As List(Of TEST_REPORT)
            Dim c As New List(Of TEST_REPORT)
            Dim sql As String = "SELECT * FROM TEST_REPORT"
            If WhereClause <> "" Then sql = sql & " WHERE " & WhereClause.Trim
            If OrderByClause <> "" Then sql = sql & " Order By " & OrderByClause.Trim

            Try
                ' Only the first table of the returned DataSet is read; a query matching no rows
                ' yields an empty list rather than Nothing.
                Dim ds As DataSet = SqlHelperAccess.ExecuteDataset(NASImportHelper.ConnectionString, CommandType.Text, sql, commandParameters)
                For Each dr As DataRow In ds.Tables(0).Rows
                    c.Add(New TEST_REPORT(dr))
                Next
                Return c
            Catch ex As Exception
                ' Any failure, whether in the query or in converting a row, reaches the caller, so
                ' a partly filled list is never returned.
                Throw ex
            End Try
        End Function
#End Region

#Region " Properties "
        Public Property CropSampled() As String
            Get
                Return m_CropSampled
            End Get
            Set(ByVal Value As String)
                m_CropSampled = Value
            End Set
        End Property


        Public Property RALTEVIAAltitude() As String
            Get
                Return m_RALTEVIAAltitude
            End Get
            Set(ByVal Value As String)
                m_RALTEVIAAltitude = Value
            End Set
        End Property


        Public Property RALTEVIAClover() As Nullable(Of Double)
            Get
                Return m_RALTEVIAClover
            End Get
            Set(ByVal Value As Nullable(Of Double))
                m_RALTEVIAClover = Value
            End Set
        End Property


        Public Property RALTEVIACrop() As Nullable(Of Integer)
            Get
                Return m_RALTEVIACrop
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_RALTEVIACrop = Value
            End Set
        End Property


        Public Property RALTEVIACropBeforeLast() As Nullable(Of Integer)
            Get
                Return m_RALTEVIACropBeforeLast
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_RALTEVIACropBeforeLast = Value
            End Set
        End Property


        Public Property RALTEVIACropLast() As Nullable(Of Integer)
            Get
                Return m_RALTEVIACropLast
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_RALTEVIACropLast = Value
            End Set
        End Property


        Public Property RALTEVIAGrazing() As Nullable(Of Integer)
            Get
                Return m_RALTEVIAGrazing
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_RALTEVIAGrazing = Value
            End Set
        End Property


        Public Property RALTEVIAGridReference() As String
            Get
                Return m_RALTEVIAGridReference
            End Get
            Set(ByVal Value As String)
                m_RALTEVIAGridReference = Value
            End Set
        End Property


        Public Property RALTEVIALatitude() As String
            Get
                Return m_RALTEVIALatitude
            End Get
            Set(ByVal Value As String)
                m_RALTEVIALatitude = Value
            End Set
        End Property


        Public Property RALTEVIALongitude() As String
            Get
                Return m_RALTEVIALongitude
            End Get
            Set(ByVal Value As String)
                m_RALTEVIALongitude = Value
            End Set
        End Property


        Public Property RALTEVIAMonth() As Nullable(Of Integer)
            Get
                Return m_RALTEVIAMonth
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_RALTEVIAMonth = Value
            End Set
        End Property


        Public Property RALTEVIAPercentLegume() As Nullable(Of Double)
            Get
                Return m_RALTEVIAPercentLegume
            End Get
            Set(ByVal Value As Nullable(Of Double))
                m_RALTEVIAPercentLegume = Value
            End Set
        End Property


        Public Property RALTEVIATargetYeild() As Nullable(Of Double)
            Get
                Return m_RALTEVIATargetYeild
            End Get
            Set(ByVal Value As Nullable(Of Double))
                m_RALTEVIATargetYeild = Value
            End Set
        End Property


        Public Property RALTEVIATestImport() As Nullable(Of Boolean)
            Get
                Return m_RALTEVIATestImport
            End Get
            Set(ByVal Value As Nullable(Of Boolean))
                m_RALTEVIATestImport = Value
            End Set
        End Property


        Public Property RALTEVIAZone() As Nullable(Of Integer)
            Get
                Return m_RALTEVIAZone
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_RALTEVIAZone = Value
            End Set
        End Property


        Public Property DateCreated() As Nullable(Of DateTime)
            Get
                Return m_DateCreated
            End Get
            Set(ByVal Value As Nullable(Of DateTime))
                m_DateCreated = Value
            End Set
        End Property


        Public Property GPSLatitude() As String
            Get
                Return m_GPSLatitude
            End Get
            Set(ByVal Value As String)
                m_GPSLatitude = Value
            End Set
        End Property


        Public Property GPSLongitude() As String
            Get
                Return m_GPSLongitude
            End Get
            Set(ByVal Value As String)
                m_GPSLongitude = Value
            End Set
        End Property


        Public Property GrowthStage() As String
            Get
                Return m_GrowthStage
            End Get
            Set(ByVal Value As String)
                m_GrowthStage = Value
            End Set
        End Property


        Public Property ID() As Nullable(Of Integer)
            Get
                Return m_ID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_ID = Value
            End Set
        End Property


        Public Property InterpretationIntended() As Nullable(Of Boolean)
            Get
                Return m_InterpretationIntended
            End Get
            Set(ByVal Value As Nullable(Of Boolean))
                m_InterpretationIntended = Value
            End Set
        End Property


        Public Property Interpreted() As Nullable(Of Boolean)
            Get
                Return m_Interpreted
            End Get
            Set(ByVal Value As Nullable(Of Boolean))
                m_Interpreted = Value
            End Set
        End Property


        Public Property LabUserID() As String
            Get
                Return m_LabUserID
            End Get
            Set(ByVal Value As String)
                m_LabUserID = Value
            End Set
        End Property


        Public Property PaddockID() As Nullable(Of Integer)
            Get
                Return m_PaddockID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_PaddockID = Value
            End Set
        End Property


        Public Property PlantingDate() As Nullable(Of DateTime)
            Get
                Return m_PlantingDate
            End Get
            Set(ByVal Value As Nullable(Of DateTime))
                m_PlantingDate = Value
            End Set
        End Property


        Public Property SampleBagNo() As String
            Get
                Return m_SampleBagNo
            End Get
            Set(ByVal Value As String)
                m_SampleBagNo = Value
            End Set
        End Property


        Public Property SampleDate() As Nullable(Of DateTime)
            Get
                Return m_SampleDate
            End Get
            Set(ByVal Value As Nullable(Of DateTime))
                m_SampleDate = Value
            End Set
        End Property


        Public Property SampleDepthFrom() As Nullable(Of Double)
            Get
                Return m_SampleDepthFrom
            End Get
            Set(ByVal Value As Nullable(Of Double))
                m_SampleDepthFrom = Value
            End Set
        End Property


        Public Property SampleDepthTo() As Nullable(Of Double)
            Get
                Return m_SampleDepthTo
            End Get
            Set(ByVal Value As Nullable(Of Double))
                m_SampleDepthTo = Value
            End Set
        End Property


        Public Property SectionOfField() As String
            Get
                Return m_SectionOfField
            End Get
            Set(ByVal Value As String)
                m_SectionOfField = Value
            End Set
        End Property


        Public Property SpecialQuoteNo() As String
            Get
                Return m_SpecialQuoteNo
            End Get
            Set(ByVal Value As String)
                m_SpecialQuoteNo = Value
            End Set
        End Property


        Public Property TestOrderNo() As String
            Get
                Return m_TestOrderNo
            End Get
            Set(ByVal Value As String)
                m_TestOrderNo = Value
            End Set
        End Property


        ''' <summary>
        ''' TestReportNo is both the text of the tree node and the sort key used by GetAllChildren.
        ''' </summary>
        Public Property TestReportNo() As String
            Get
                Return m_TestReportNo
            End Get
            Set(ByVal Value As String)
                m_TestReportNo = Value
            End Set
        End Property


        Public Property TestTypeID() As String
            Get
                Return m_TestTypeID
            End Get
            Set(ByVal Value As String)
                m_TestTypeID = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Loads one paddock's reports sorted by TestReportNo and wires each into the hierarchy:
        ''' Parent points back at the paddock and both analyte lists are filled. For a paddock with
        ''' ID 12 the filter is "PaddockID = 12". Each report adds its own C query and D lookup, so
        ''' n reports cost one query plus two lookups per report. The result is typed as NASEntity
        ''' so callers can handle reports like other tree entities.
        ''' </summary>
        Public Shared Function GetAllChildren(ByVal Paddock As PADDOCK) As List(Of NASEntity)
            Dim c As New List(Of NASEntity)
            For Each report As TEST_REPORT In TEST_REPORT.GetAll("PaddockID = " & Paddock.ID, "TestReportNo")
                report.Parent = Paddock
                ' The report is added before its lists are filled; the list holds the same object,
                ' so the lists are present by the time the caller reads it.
                c.Add(report)
                report.Test_Report_Analyte_CCollection = TEST_REPORT_ANALYTE_C.GetAllChildren(report)
                report.Test_Report_Analyte_DCollection = TEST_REPORT_ANALYTE_D.GetAllChildren(report)
            Next
            Return c
        End Function

        ''' <summary>
        ''' Three headers in the order GetTreeNode fills the node: report number as the node text,
        ''' then the sample bag cell, then the status cell, with widths 100, 100 and 200.
        ''' </summary>
        Public Overrides Function GetColumnHeaders() As List(Of DevComponents.AdvTree.ColumnHeader)
            Dim c As New List(Of DevComponents.AdvTree.ColumnHeader)
            c.Add(GetColumnHeader("TestReportNo", "Test Report No", 100))
            c.Add(GetColumnHeader("SampleBagNo", "Sample Bag No", 100))
            c.Add(GetColumnHeader("Status", "Status", 200))
            Return c
        End Function


        ''' <summary>
        ''' Builds the node through createNode, which must leave it in m_node because the rest of
        ''' the method adds cells to that field and returns it. Checked is only passed on to
        ''' createNode; for a report that has a LabTest the checkbox is hidden whatever Checked
        ''' says.
        ''' </summary>
        Public Overrides Function GetTreeNode(ByVal Checked As Boolean) As DevComponents.AdvTree.Node
            createNode(m_TestReportNo, Checked, g_iconLabTestGroup, False)
            Dim cell As New DevComponents.AdvTree.Cell(m_SampleBagNo)
            m_node.Cells.Add(cell)
            ' Example: with LabTest Nothing the row reads report number, bag number and "-" and
            ' shows a checkbox; once LabTest is set it reads report number, bag number and
            ' "Already Imported" with no checkbox.
            If Me.LabTest Is Nothing Then
                ' This means that this test hasn't been imported into SoilMate yet
                m_node.CheckBoxVisible = True
                cell = New DevComponents.AdvTree.Cell("-")
            Else
                m_node.CheckBoxVisible = False
                cell = New DevComponents.AdvTree.Cell("Already Imported")
            End If
            m_node.Cells.Add(cell)
            Return m_node
        End Function

        ''' <summary>
        ''' A report node gets no child nodes: an empty list is returned even though GetAllChildren
        ''' fills the analyte lists, so those lists are reached through the fields and not through
        ''' this method.
        ''' </summary>
        Public Overrides Function GetChildren() As System.Collections.Generic.List(Of NASEntity)
            Return New List(Of NASEntity)
        End Function

        Public Overrides Sub processActionConnect()

        End Sub

        Public Overrides Sub processActionDisconnect()

        End Sub
    End Class

End Namespace
