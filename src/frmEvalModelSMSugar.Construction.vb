' Builds the sugarcane evaluation form from an evaluation collection and scenario, stores
' shortcuts to its recommendation objects and first evaluation in fields, and releases designer
' components on disposal.
Imports SoilMate.Data.DataUtil

Partial Public Class frmEvalModelSMSugar
    Inherits System.Windows.Forms.Form

    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)
        MyBase.New()
        InitializeComponent()
        Me.Icon = modMain.g_iconRecommendation


        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        ' Reads from the recommendation stored on the line above, so that assignment must come
        ' first.
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        ' Only the first evaluation in the collection is kept.
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection.Item(0)

        m_evaluationModelSMSugarcane = m_localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMSugarcane
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on explicit disposal, not from finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
