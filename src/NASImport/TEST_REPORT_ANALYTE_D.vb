' Loads rows of the TEST_REPORT_ANALYTE_D table into objects that each hold an analyte ID, a test
' report ID and a value. GetAll builds a SELECT statement with optional WHERE and ORDER BY text
' and runs it through SqlHelperAccess against NASImportHelper.ConnectionString. It then turns each
' row of the first result table into an object through the DataRow constructor. GetAllChildren
' narrows this to the rows of one TEST_REPORT.
Imports System.Data.OleDb

Imports C1.C1Excel

Namespace NASImport
    Public Class TEST_REPORT_ANALYTE_D
        ''' <summary>
        ''' Fields start as "" or Nothing, and the parameterless constructor keeps these defaults.
        ''' </summary>
        Private m_AnalyteID As String = ""
        Private m_TestReportID As Nullable(Of Int32) = Nothing
        Private m_Value As String = ""

        Public Sub New()
        End Sub
        Public Sub New(ByVal AnalyteID As String, ByVal TestReportID As Nullable(Of Int32), ByVal Value As String)
            Me.m_AnalyteID = AnalyteID
            Me.m_TestReportID = TestReportID
            Me.m_Value = Value
        End Sub
        ''' <summary>
        ''' A DBNull column becomes Nothing, not the "" default, so AnalyteID and Value can be
        ''' Nothing after loading; the row must have all three columns.
        ''' </summary>
        Public Sub New(ByVal Data As DataRow)
            If Not (TypeOf (Data.Item("AnalyteID")) Is DBNull) Then
                Me.m_AnalyteID = CStr(Data.Item("AnalyteID"))
            Else
                Me.m_AnalyteID = Nothing
            End If
            If Not (TypeOf (Data.Item("TestReportID")) Is DBNull) Then
                ' DirectCast only unboxes here, so the column must hold a 32-bit integer for the
                ' cast to succeed.
                Me.m_TestReportID = DirectCast(Data.Item("TestReportID"), Nullable(Of Int32))
            Else
                Me.m_TestReportID = Nothing
            End If
            If Not (TypeOf (Data.Item("Value")) Is DBNull) Then
                Me.m_Value = CStr(Data.Item("Value"))
            Else
                Me.m_Value = Nothing
            End If
        End Sub

        Public Shared Function GetAll() As List(Of TEST_REPORT_ANALYTE_D)
            Return GetAll("", "")
        End Function
        Public Shared Function GetAll(ByVal WhereClause As String) As List(Of TEST_REPORT_ANALYTE_D)
            Return GetAll(WhereClause, "")
        End Function
        ''' <summary>
        ''' Each clause is trimmed and appended as given, and an empty string leaves that clause
        ''' out. The parameters go to ExecuteDataset with the SQL text, and only the first table of
        ''' the result is read.
        ''' </summary>
        Public Shared Function GetAll(ByVal WhereClause As String, ByVal OrderByClause As String, ByVal ParamArray commandParameters() As OleDb.OleDbParameter) As List(Of TEST_REPORT_ANALYTE_D)
            Dim __List As List(Of TEST_REPORT_ANALYTE_D) = New List(Of TEST_REPORT_ANALYTE_D)
            Dim SqlStr As String = "SELECT * FROM TEST_REPORT_ANALYTE_D"
            If WhereClause <> "" Then SqlStr &= " WHERE " & WhereClause.Trim()
            If OrderByClause <> "" Then SqlStr &= " Order By " & OrderByClause.Trim
            Try
                Dim ds As DataSet = SqlHelperAccess.ExecuteDataset(NASImportHelper.ConnectionString, CommandType.Text, SqlStr, commandParameters)
                For Each dr As DataRow In ds.Tables(0).Rows
                    __List.Add(New TEST_REPORT_ANALYTE_D(dr))
                Next
                Return __List
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Property AnalyteID As String
            Get
                Return Me.m_AnalyteID
            End Get
            Set(ByVal value As String)
                Me.m_AnalyteID = value
            End Set
        End Property
        Public Property TestReportID As Nullable(Of Int32)
            Get
                Return Me.m_TestReportID
            End Get
            Set(ByVal value As Nullable(Of Int32))
                Me.m_TestReportID = value
            End Set
        End Property
        Public Property Value As String
            Get
                Return Me.m_Value
            End Get
            Set(ByVal value As String)
                Me.m_Value = value
            End Set
        End Property

        Public Shared Function GetAllChildren(ByVal test_report As TEST_REPORT) As List(Of TEST_REPORT_ANALYTE_D)
            ' For a report whose ID is 7, the query becomes "SELECT * FROM TEST_REPORT_ANALYTE_D
            ' WHERE TestReportID = 7".
            Return GetAll("TestReportID = " & test_report.ID)
        End Function

    End Class
End Namespace
