Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptSodiCalc
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        ' Runs whether or not disposing is True, so the base report always releases its own
        ' resources. Any cleanup added inside the If block must not skip or return before this
        ' call.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The sections are Private but WithEvents, so only this class can reach them, and its handlers
    ''' can still bind to their events.
    ''' </summary>
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents Label40 As DataDynamics.ActiveReports.Label

#Region " Module Variables"

    ' nutrient model
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' Holds 0 until assigned, so any read before a scenario is set sees 0.
    ''' </summary>
    Private m_scenario As Integer

    ''' <summary>
    ''' These fields are Nothing until assigned. Reading a member of any of them before assignment
    ''' throws a NullReferenceException.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate

    ' SoilAmendments model
    Private m_evaluationModelSMSoilAmendments As EvaluationModel.EvaluationModelSMSoilAmendments

#End Region

End Class
