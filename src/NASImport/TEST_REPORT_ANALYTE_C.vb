' Holds one analyte value of a test report, loaded from the TEST_REPORT_ANALYTE_C table. GetAll
' builds and runs a SELECT through SqlHelperAccess and maps each row through the DataRow
' constructor. GetAllChildren narrows that to the rows of one report, and
' TEST_REPORT.GetAllChildren stores the result on that report.
Namespace NASImport
    Public Class TEST_REPORT_ANALYTE_C

#Region " Member Variables "
        Private m_AnalyteID As String = ""
        Private m_TestReportID As Nullable(Of Integer) = Nothing
        Private m_Value As Nullable(Of Double) = Nothing

#End Region

#Region " Constructors "
        Public Sub New()

        End Sub

        Public Sub New(ByVal AnalyteID As String, ByVal TestReportID As Nullable(Of Integer), ByVal Value As Nullable(Of Double))
            m_AnalyteID = AnalyteID
            m_TestReportID = TestReportID
            m_Value = Value
        End Sub

        ''' <summary>
        ''' A null column leaves Nothing, so AnalyteID can be Nothing rather than its starting "",
        ''' and a null Value has HasValue False instead of 0.
        ''' </summary>
        Public Sub New(ByVal Data As DataRow)
            If Not TypeOf Data("AnalyteID") Is DBNull Then
                m_AnalyteID = Data("AnalyteID")
            Else
                m_AnalyteID = Nothing
            End If
            If Not TypeOf Data("TestReportID") Is DBNull Then
                m_TestReportID = Data("TestReportID")
            Else
                m_TestReportID = Nothing
            End If
            If Not TypeOf Data("Value") Is DBNull Then
                m_Value = Data("Value")
            Else
                m_Value = Nothing
            End If
        End Sub


        Public Shared Function GetAll() As List(Of TEST_REPORT_ANALYTE_C)
            Return GetAll("", "")
        End Function


        Public Shared Function GetAll(ByVal WhereClause As String) As List(Of TEST_REPORT_ANALYTE_C)
            Return GetAll(WhereClause, "")
        End Function

        ''' <summary>
        ''' Same scheme as the report query: optional clauses are trimmed and appended, only the
        ''' first result table is read, no matches give an empty list, and failures reach the
        ''' caller.
        ''' </summary>
        Public Shared Function GetAll(ByVal WhereClause As String, ByVal OrderByClause As String, ByVal ParamArray commandParameters() As OleDb.OleDbParameter) As List(Of TEST_REPORT_ANALYTE_C)
            Dim c As New List(Of TEST_REPORT_ANALYTE_C)
            Dim sql As String = "SELECT * FROM TEST_REPORT_ANALYTE_C"
            If WhereClause <> "" Then sql = sql & " WHERE " & WhereClause.Trim
            If OrderByClause <> "" Then sql = sql & " Order By " & OrderByClause.Trim

            Try
                Dim ds As DataSet = SqlHelperAccess.ExecuteDataset(NASImportHelper.ConnectionString, CommandType.Text, sql, commandParameters)
                For Each dr As DataRow In ds.Tables(0).Rows
                    c.Add(New TEST_REPORT_ANALYTE_C(dr))
                Next
                Return c
            Catch ex As Exception
                Throw ex
            End Try
        End Function
#End Region

#Region " Properties "
        Public Property AnalyteID() As String
            Get
                Return m_AnalyteID
            End Get
            Set(ByVal Value As String)
                m_AnalyteID = Value
            End Set
        End Property


        Public Property TestReportID() As Nullable(Of Integer)
            Get
                Return m_TestReportID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                m_TestReportID = Value
            End Set
        End Property


        Public Property Value() As Nullable(Of Double)
            Get
                Return m_Value
            End Get
            Set(ByVal Value As Nullable(Of Double))
                m_Value = Value
            End Set
        End Property

#End Region

        Public Shared Function GetAllChildren(ByVal test_report As TEST_REPORT) As List(Of TEST_REPORT_ANALYTE_C)
            ' Selects the rows whose TestReportID equals the report's ID, in database order; a
            ' report with ID 42 gives the filter "TestReportID = 42".
            Return GetAll("TestReportID = " & test_report.ID)
        End Function

    End Class
End Namespace
