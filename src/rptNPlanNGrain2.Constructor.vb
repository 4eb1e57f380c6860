' Prepares the report's data from a recommendation evaluation collection. The constructor sets up
' the designer controls, then takes the recommendation, its SoilMate part and the first
' evaluation. It makes sure a calculated N-plan/N-grain evaluation model is present where one
' exists, and loads the location when the recommendation names one.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Recommendation

Partial Public Class rptNPlanNGrain2
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Designer Controls"

#Region "Page Header"
#End Region

#Region "Detail"

    Private picture_NMS As DataDynamics.ActiveReports.Picture = Nothing
    Private text_NMSSupport As DataDynamics.ActiveReports.TextBox = Nothing
#End Region
#Region "Page Footer"
#End Region

#End Region

    Private m_dataUtil As New Data.DataUtil()

    Private _propertyFind As String = ""

    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)
        MyBase.New()

        Me.InitializeComponent()

        Me.m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        Me.m_scenario = scenario

        Me.m_localRecommendation = Me.m_localRecommendationEvaluationCollection.localRecommendation
        Me.m_localRecommendationSoilMate = Me.m_localRecommendation.localRecommendationSoilMate
        ' The collection must hold at least one evaluation, because only the first one is used.
        Me.m_localRecommendationEvaluation = Me.m_localRecommendationEvaluationCollection.Item(0)

        Me.m_evaluationModelSMNPlanNGrain = Me.m_localRecommendationEvaluation.Extra.EvaluationModelSMNPlanNGrain

        ' With no model in Extra, the model is loaded through scenario index 1, but only if the
        ' evaluation reports one exists; otherwise it stays Nothing.
        If Me.m_evaluationModelSMNPlanNGrain Is Nothing Then
            Dim localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario = Me.m_localRecommendationEvaluation(1)

            If localRecommendationEvaluationScenario.localRecommendationEvaluation.Evaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                Me.m_evaluationModelSMNPlanNGrain = localRecommendationEvaluationScenario.loadEvaluationModel(Recommendation.EvalModels.SoilMate_NPlanNGrain)
                Me.m_evaluationModelSMNPlanNGrain.calculateModel()
            End If
        Else
            ' Both paths run calculateModel, so a model that is present is always calculated.
            Me.m_evaluationModelSMNPlanNGrain.calculateModel()
        End If

        ' Both fields start as Nothing, so a recommendation with no location leaves them that way.
        Me.m_location = Nothing
        Me.m_locationSoilID = Nothing

        ' This branch reads LocationID.Value, so a set soil ID requires a set location ID.
        If Me.m_localRecommendationSoilMate.LocationSoilID.HasValue Then
            Me.m_location = New Data.Location
            Me.m_location.loadDetail(Data.EditModes.Edit, Me.m_localRecommendationSoilMate.LocationID.Value)
            Me.m_locationSoilID = Me.m_localRecommendationSoilMate.LocationSoilID

        ElseIf Me.m_localRecommendationSoilMate.LocationID.HasValue Then
            Me.m_location = New Data.Location
            Me.m_location.loadDetail(Data.EditModes.Edit, Me.m_localRecommendationSoilMate.LocationID.Value)
        End If
    End Sub

End Class
