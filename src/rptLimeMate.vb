' A partial ActiveReports 3 report class that declares page header, detail and page footer
' sections and holds a scenario number alongside recommendation, evaluation and soil amendment
' objects.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptLimeMate
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' WithEvents lets methods bind to these sections' events with Handles clauses.
    ''' </summary>
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter

    ''' <summary>
    ''' Class-level Dim fields are Private and start as Nothing, or 0 for the scenario.
    ''' </summary>
    Dim m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Dim m_scenario As Integer
    Dim m_localRecommendation As Recommendation.localRecommendation
    Dim m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Dim m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
    Dim m_evaluationModelSMSoilAmendments As SoilMate.EvaluationModel.EvaluationModelSMSoilAmendments

    ''' <summary>
    ''' The disposing branch is empty, so only the base report's cleanup runs.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
