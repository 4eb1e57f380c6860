' Binds the form to a recommendation evaluation collection and a scenario index, taking the
' recommendation, its SoilMate record and the first evaluation from the collection. The cotton N
' evaluation model cached on that evaluation's Extra is reused when present; otherwise one is
' built for the chosen scenario and kept only if its results load. Location detail is then loaded
' from the SoilMate record's IDs.
#Region " Namespace "
Imports SoilMate.ModelEngine
Imports SoilMate.Data
Imports SoilMate.Common
Imports SoilMate.Recommendation
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports C1.Win.C1SuperTooltip

#End Region

Partial Public Class frmEvalModelSMNPlanNCotton
    Inherits System.Windows.Forms.Form

#Region " Fields "

    Private m_dataUtil As New SoilMate.Data.DataUtil
    Private _propertyFind As String = ""
    Private m_hasOverwrite As Boolean = False

#End Region

#Region " Constructor "

    Public Sub New(ByVal localRecommendationEvaluationCollection As localRecommendationEvaluationCollection, _
                             ByVal scenario As Integer)
        InitializeComponent()

        Me.Icon = g_iconRecommendation

        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection.Item(0)
        m_evaluationModelSMNPlanNCotton = m_localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMNPlanNCotton
        If m_evaluationModelSMNPlanNCotton Is Nothing Then
            ' m_scenario indexes the first evaluation's items and is not range-checked here.
            m_evaluationModelSMNPlanNCotton = New EvaluationModel.EvaluationModelSMNPlanNCotton(Me.m_localRecommendationEvaluation.Item(m_scenario))
            If m_evaluationModelSMNPlanNCotton.loadResults = True Then
                'do nothing
            Else
                ' Nothing marks a model whose results failed to load, so later code must allow for
                ' a Nothing model.
                m_evaluationModelSMNPlanNCotton = Nothing
            End If
        End If

        'initialize Location
        Me.m_location = Nothing
        Me.m_locationSoilID = Nothing
        ' A soil ID is taken to come with a location ID, because LocationID.Value is read without
        ' a check.
        If Me.m_localRecommendationSoilMate.LocationSoilID.HasValue Then
            Me.m_location = New SoilMate.Data.Location
            Me.m_location.loadDetail(EditModes.Edit, Me.m_localRecommendationSoilMate.LocationID.Value)
            Me.m_locationSoilID = Me.m_localRecommendationSoilMate.LocationSoilID
        ElseIf Not Me.m_localRecommendationSoilMate.LocationID.HasValue OrElse Me.m_localRecommendationSoilMate.LocationID.Value = Nothing Then
            'error
        Else
            ' Only the location is loaded, so m_locationSoilID stays Nothing; a missing or zero
            ' location ID leaves both Nothing.
            Me.m_location = New SoilMate.Data.Location
            Me.m_location.loadDetail(EditModes.Edit, Me.m_localRecommendationSoilMate.LocationID.Value)
        End If

    End Sub

#End Region

#Region " Dispose "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Controls "

#End Region

End Class
