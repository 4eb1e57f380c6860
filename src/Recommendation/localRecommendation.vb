' Holds the working state for one recommendation: its type, the scenario IDs, the report titles,
' and collections of evaluations, blends and actual blends, each built with this object as its
' owner. The evaluation-model analyte list is read eagerly in the constructor. Reference tables
' load through DataUtil on their first property read and stay cached in private fields for the
' object's lifetime. dtRecommendationAnalytes stays empty until m_recommendation is assigned,
' while dtEvalModels is queried again on every read from the current evaluation collection.
Imports SoilMate.Recommendation

Namespace Recommendation
Partial Public Class localRecommendation

    Private Const NUTRIENT_N As Integer = 4
    Private Const NUTRIENT_S As Integer = 5
    Private Const NUTRIENT_P As Integer = 6
    Private Const NUTRIENT_K As Integer = 7
    ''' <summary>
    ''' Used as an array upper bound below, so a value of 3 gives scenario slots 0 through 3.
    ''' </summary>
    Public Const MaxScenario As Integer = 3
    Public Const MaxNPlanNCommentLines As Integer = 2
    Public Const MaxNPlanNCommentLength As Integer = 999

    Private m_recommendationType As RecommendationTypes
    Private m_evalModelAnalyteCollection As List(Of Linq.Ref_EvalModelAnalyte) = Nothing
    Private m_dtAnalytes As DataTable = Nothing
    Private m_dtAnalyteGroups As DataTable = Nothing
    Private m_dtAnalyteGroupAnalytes As DataTable = Nothing
    Private m_dtNutrients As DataTable = Nothing
    Private m_dtRecommendationAnalytes As DataTable = Nothing
    Private m_analyteGroup As New AnalyteGroup
    Private m_locationClimate As New LocationClimate
    
    'Current Scenario
    Public scenarioCount As Integer
    ''' <summary>
    ''' VB sizes arrays by upper bound, so this holds MaxScenario + 1 IDs, four with the current
    ''' constant, indexed 0 to MaxScenario.
    ''' </summary>
    Public recommendationID(MaxScenario) As Int64

    ''' <summary>
    ''' ReadOnly fixes only the reference; callers can still add to or change the collection's
    ''' contents.
    ''' </summary>
    Public ReadOnly EnterpriseAnalyteCollection As New EnterpriseAnalyteCollection

    ''' <summary>
    ''' These field initializers run before the constructor body, so the owned collections already
    ''' exist when Sub New executes.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As New localRecommendationEvaluationCollection(Me)
    Private m_localRecommendationBlendCollection As New localRecommendationBlendCollection(Me)
    Private m_localRecommendationBlendActualCollection As New localRecommendationBlendActualCollection(Me)
    Private m_localRecommendationSoilMate As localRecommendationSoilMate
    Private m_evaluations As New Evaluations
    Private m_blends As New Blends
    Private m_lastError As String
    Private m_dataUtil As New Data.DataUtil
    Private m_recommendation As Data.Recommendation

    'Report
    Public ReportTitle As String
    Public ReportSubTitle1 As String
    Public ReportSubTitle2 As String
    Public ReportSubTitle3 As String

    ''' <summary>
    ''' Runs the type-specific setup first, then loads the reference list that
    ''' EvalModelAnalyteCollection exposes.
    ''' </summary>
    Public Sub New(ByVal RecommendationType As RecommendationTypes)
        m_recommendationType = RecommendationType
        ' Only the SoilMate type gets a helper; for any other type the localRecommendationSoilMate
        ' property returns Nothing.
        Select Case m_recommendationType
            Case RecommendationTypes.SoilMate
                m_localRecommendationSoilMate = New localRecommendationSoilMate(Me)
        End Select

        Dim SoilMateDB As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
        ' ToList reads the whole table at once, so later reads of EvalModelAnalyteCollection use
        ' this in-memory copy and do not query the database again.
        m_evalModelAnalyteCollection = (From Ref_EvalModelAnalyte In SoilMateDB.Ref_EvalModelAnalytes).ToList
    End Sub

    ReadOnly Property LastError() As String
        Get
            Return m_lastError
        End Get
    End Property

    ReadOnly Property localRecommendationEvaluationCollection() As localRecommendationEvaluationCollection
        Get
            Return m_localRecommendationEvaluationCollection
        End Get
    End Property

    ReadOnly Property localRecommendationBlendCollection() As localRecommendationBlendCollection
        Get
            Return m_localRecommendationBlendCollection
        End Get
    End Property

    ReadOnly Property localRecommendationBlendActualCollection() As localRecommendationBlendActualCollection
        Get
            Return m_localRecommendationBlendActualCollection
        End Get
    End Property


    ReadOnly Property localRecommendationSoilMate() As localRecommendationSoilMate
        Get
            Return m_localRecommendationSoilMate
        End Get
    End Property

    ReadOnly Property Recommendation() As Data.Recommendation
        Get
            Return m_recommendation
        End Get
    End Property

    ReadOnly Property Evaluations() As Evaluations
        Get
            Return m_evaluations
        End Get
    End Property

    ReadOnly Property Blends() As Blends
        Get
            Return m_blends
        End Get
    End Property

    ReadOnly Property EvalModelAnalyteCollection() As List(Of Linq.Ref_EvalModelAnalyte)
        Get
            Return m_evalModelAnalyteCollection
        End Get
    End Property

    ReadOnly Property dtAnalytes() As DataTable
        Get
            ' The cache check is on Nothing, so if getData ever returns Nothing the query simply
            ' runs again on the next read.
            If m_dtAnalytes Is Nothing Then
                m_dtAnalytes = m_dataUtil.getData("Ref_Analyte", "", 0, "AnalyteOrder", Data.SortSequences.Ascending)
            End If
            Return m_dtAnalytes
        End Get
    End Property

    ReadOnly Property AnalyteGroup() As AnalyteGroup
        Get
            Return m_analyteGroup
        End Get
    End Property

    ReadOnly Property LocationClimate() As LocationClimate
        Get
            Return m_locationClimate
        End Get
    End Property

    ReadOnly Property dtAnalyteGroups() As DataTable
        Get
            If m_dtAnalyteGroups Is Nothing Then
                m_dtAnalyteGroups = m_dataUtil.getData("Ref_AnalyteGroup", "", 0, "", Data.SortSequences.Ascending)
                ' Keying on AnalyteID lets callers use Rows.Find by AnalyteID. If the loaded rows
                ' hold duplicate AnalyteID values, this assignment throws.
                m_dtAnalyteGroups.PrimaryKey = New DataColumn() {m_dtAnalyteGroups.Columns("AnalyteID")}
            End If
            Return m_dtAnalyteGroups
        End Get
    End Property

    ReadOnly Property dtAnalyteGroupAnalytes() As DataTable
        Get
            If m_dtAnalyteGroupAnalytes Is Nothing Then
                m_dtAnalyteGroupAnalytes = m_dataUtil.getData("AnalyteGroupAnalyte", "", 0, "", Data.SortSequences.Ascending)
            End If
            Return m_dtAnalyteGroupAnalytes
        End Get
    End Property

    ReadOnly Property dtNutrients() As DataTable
        Get
            If m_dtNutrients Is Nothing Then 'Retrieve Nutrients data
                ' Reads the same Ref_Analyte table as dtAnalytes, but only rows with AnalyteTypeID
                ' 3, and caches them in its own field.
                m_dtNutrients = m_dataUtil.getData("Ref_Analyte", "AnalyteTypeID", 3, "AnalyteOrder", Data.SortSequences.Ascending)
            End If
            Return m_dtNutrients
        End Get
    End Property

    ReadOnly Property dtRecommendationAnalytes() As DataTable
        Get
            ' Returns Nothing without caching while no recommendation is set, so a later read
            ' after assignment still loads the data.
            If m_recommendation Is Nothing Then Return Nothing
            ' After the first load the table is never refreshed, so if m_recommendation later
            ' points at a different ID, this still returns the earlier recommendation's rows.
            If m_dtRecommendationAnalytes Is Nothing Then
                Dim sqlParameters As SqlClient.SqlParameter()
                ReDim sqlParameters(0)
                sqlParameters(0) = New SqlClient.SqlParameter("@RecommendationID", m_recommendation.ID)
                m_dtRecommendationAnalytes = m_dataUtil.GetDataSP("sp_RecommendationAnalyte_Select", sqlParameters)
            End If
            Return m_dtRecommendationAnalytes
        End Get
    End Property

    ReadOnly Property dtEvalModels() As DataTable
        Get
            ' Builds a comma list of distinct EvaluationIDs, skipping otherNonTested entries. For
            ' example, evaluations 5, 7 and 5 give "5,7". The commas added around the list and the
            ' ID before InStr match whole IDs only, the first and last included.
            Dim EvaluationIds As String = ""
            Dim delimiter As String = ""
            For Each localRecommendationEvaluation As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
                If Not localRecommendationEvaluation.otherNonTested Then
                    If InStr("," & EvaluationIds & ",", "," & localRecommendationEvaluation.EvaluationID & ",") = 0 Then
                        EvaluationIds = EvaluationIds & delimiter & localRecommendationEvaluation.EvaluationID
                        delimiter = ","
                    End If
                End If
            Next
            ' An empty list would make "in ()" invalid SQL. "in (NULL)" is valid and matches no
            ' row, so with no tested evaluations the result is an empty table.
            If EvaluationIds = "" Then EvaluationIds = "NULL"
            ' Not cached: each read rebuilds the ID list and queries again, so the result follows
            ' the evaluation collection as it is at that moment, sorted by Description.
            Dim dt As DataTable = m_dataUtil.getData("vw_EvaluationEvalModel", "EvalModelID,Description", "EvaluationID in (" & EvaluationIds & ")", "Description", Data.SortSequences.Ascending, True)
            Return dt
        End Get
    End Property

End Class
End Namespace
