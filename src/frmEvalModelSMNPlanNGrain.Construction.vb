' Sets up the evaluation form from a recommendation evaluation collection and a scenario index,
' caching the collection's first evaluation and its recommendation data in fields. If that
' evaluation carries no stored model, one is built for the chosen scenario and kept only when
' loadResults succeeds, so the model field may remain Nothing. A location is then loaded when the
' recommendation names one, with the soil ID kept only in the soil branch.
Partial Public Class frmEvalModelSMNPlanNGrain
    Inherits System.Windows.Forms.Form

    Private m_dataUtil As New SoilMate.Data.DataUtil()

    Public Sub New(ByVal localRecommendationEvaluationCollection As SoilMate.Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)

        MyBase.New()

        InitializeComponent()

        Me.Icon = g_iconRecommendation

        Me.m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        Me.m_scenario = scenario

        Me.m_localRecommendation = Me.m_localRecommendationEvaluationCollection.localRecommendation
        Me.m_localRecommendationSoilMate = Me.m_localRecommendation.localRecommendationSoilMate
        Me.m_localRecommendationEvaluation = Me.m_localRecommendationEvaluationCollection.Item(0)
        Me.m_evaluationModelSMNPlanNGrain = Me.m_localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMNPlanNGrain

        If Me.m_evaluationModelSMNPlanNGrain Is Nothing Then
            ' The scenario must be a valid index into the first evaluation's items.
            Dim evaluationModelSMNPlanNGrain As New SoilMate.EvaluationModel.EvaluationModelSMNPlanNGrain(Me.m_localRecommendationEvaluation.Item(Me.m_scenario))
            If evaluationModelSMNPlanNGrain.loadResults() Then
                Me.m_evaluationModelSMNPlanNGrain = evaluationModelSMNPlanNGrain
            End If
        End If

        '-- Locations
        Me.m_location = Nothing
        Me.m_locationSoilID = Nothing

        ' This branch still loads the location through LocationID.Value, so it needs LocationID to
        ' be set whenever LocationSoilID is.
        If Me.m_localRecommendationSoilMate.LocationSoilID.HasValue = True Then
            Me.m_location = New Data.Location()
            Me.m_location.loadDetail(Data.EditModes.Edit, Me.m_localRecommendationSoilMate.LocationID.Value)
            Me.m_locationSoilID = Me.m_localRecommendationSoilMate.LocationSoilID

        ElseIf Me.m_localRecommendationSoilMate.LocationID.HasValue = True Then
            Me.m_location = New Data.Location()
            Me.m_location.loadDetail(Data.EditModes.Edit, Me.m_localRecommendationSoilMate.LocationID.Value)

        End If

    End Sub

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' Designer components are released only on explicit disposal, not during finalization.
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)

    End Sub

End Class
