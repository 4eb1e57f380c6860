' Builds the report's state from a recommendation evaluation collection. It takes the collection's
' recommendation and its first evaluation, then looks for the N-plan cotton evaluation model in
' that evaluation's Extra data. If the model is not there, it loads the model from the
' evaluation's entry at index 1, but only when that model exists. It then runs the model's
' calculation and loads the location details.
Partial Public Class rptNPlanNCotton2
    Inherits DataDynamics.ActiveReports.ActiveReport3


    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationCollection As SoilMate.Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)
        MyBase.New()
        InitializeComponent()
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario


        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        ' Index 0 is read without a check, so the collection must hold at least one evaluation.
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection(0)

        m_evaluationModelSMNPlanNCotton = m_localRecommendationEvaluation.Extra.EvaluationModelSMNPlanNCotton
        If (m_evaluationModelSMNPlanNCotton Is Nothing) Then
            Dim localRecommendationEvaluationScenario = m_localRecommendationEvaluation(1)
            If (localRecommendationEvaluationScenario.localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNCotton) = True) Then
                m_evaluationModelSMNPlanNCotton = DirectCast(localRecommendationEvaluationScenario.loadEvaluationModel(Recommendation.EvalModels.SoilMate_NPlanNCotton), EvaluationModel.EvaluationModelSMNPlanNCotton)
            End If
        End If
        ' The model stays Nothing when neither source supplies it, and in that case no calculation
        ' runs.
        If (m_evaluationModelSMNPlanNCotton IsNot Nothing) Then
            m_evaluationModelSMNPlanNCotton.calculateModel()
        End If

        m_location = Nothing
        m_locationSoilID = Nothing

        ' Both branches load the location by LocationID. A soil ID is kept only when one is
        ' present.
        If (m_localRecommendationSoilMate.LocationSoilID.HasValue = True) Then
            m_location = New Data.Location()
            m_location.loadDetail(SoilMate.Data.EditModes.Edit, m_localRecommendationSoilMate.LocationID)
            m_locationSoilID = m_localRecommendationSoilMate.LocationSoilID
        ElseIf (m_localRecommendationSoilMate.LocationID.HasValue = True) Then
            m_location = New Data.Location()
            m_location.loadDetail(SoilMate.Data.EditModes.Edit, m_localRecommendationSoilMate.LocationID)
        End If

    End Sub
    Private _propertyFind As String = ""
End Class
