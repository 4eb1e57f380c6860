Imports System
Imports SoilMate.Common
Imports SoilMate.Data
Imports SoilMate.Linq
Imports ActiveReports.Serialization

Partial Public Class rptGrainNPKS : Inherits DataDynamics.ActiveReports.ActiveReport3
    ''' <summary>
    ''' Each report control here is declared without New, so it holds Nothing until something
    ''' assigns it; touching a member of one before then throws NullReferenceException.
    ''' </summary>
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private Label9 As DataDynamics.ActiveReports.Label
    Private Label13 As DataDynamics.ActiveReports.Label
    Private Label14 As DataDynamics.ActiveReports.Label
    Private Label15 As DataDynamics.ActiveReports.Label
    Private Label16 As DataDynamics.ActiveReports.Label
    Private Label23 As DataDynamics.ActiveReports.Label
    Private Label24 As DataDynamics.ActiveReports.Label
    Private Label43 As DataDynamics.ActiveReports.Label
    Private Label49 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The TextBox fields follow the same rule as the labels: they are Private, so only members of
    ''' rptGrainNPKS can set or read them, and each starts as Nothing.
    ''' </summary>
    Private text_ExpGrainPrice As DataDynamics.ActiveReports.TextBox
    Private text_InterestRate As DataDynamics.ActiveReports.TextBox
    Private text_InterestPeriod As DataDynamics.ActiveReports.TextBox
    Private text_Crop As DataDynamics.ActiveReports.TextBox
    Private text_TargetYield As DataDynamics.ActiveReports.TextBox
    Private text_SWeightedMean As DataDynamics.ActiveReports.TextBox
    Private text_PAdjusted As DataDynamics.ActiveReports.TextBox
    Private text_ExpectedPPrice As DataDynamics.ActiveReports.TextBox
    Private text_ExpectedKPrice As DataDynamics.ActiveReports.TextBox
    Private text_FuturePPrice As DataDynamics.ActiveReports.TextBox
    Private text_FutureKPrice As DataDynamics.ActiveReports.TextBox
    Private text_PRateRemoval As DataDynamics.ActiveReports.TextBox
    Private text_KRateRemoval As DataDynamics.ActiveReports.TextBox
    Private text_SRateRemoval As DataDynamics.ActiveReports.TextBox

#Region "Dim"
    ''' <summary>
    ''' Reference fields start as Nothing and m_scenario starts at 0 until they are assigned. Any
    ''' code that reads them must cope with those defaults.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Private m_scenario As Integer
    ''' <summary>
    ''' Three Recommendation objects are kept in separate fields, and nothing in these declarations
    ''' links them to the evaluation collection, so each has to be assigned on its own.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
    ''' <summary>
    ''' This is one of two evaluation model fields, each typed to its own EvaluationModel class, so
    ''' a value stored here never fills the other one.
    ''' </summary>
    Private m_evalWABAcreGrain As EvaluationModel.EvaluationModelWABAcreGrain
    ''' <summary>
    ''' The soil ID below is stored apart from the location object, so having a location set does
    ''' not mean a soil ID is present.
    ''' </summary>
    Private m_location As Data.Location
    ''' <summary>
    ''' The soil ID is nullable so it can be absent. Check HasValue before reading Value, because
    ''' Value throws InvalidOperationException when it is empty.
    ''' </summary>
    Private m_locationSoilID As Nullable(Of Integer)
    Private m_evaluationModelSMNPlanNGrain As EvaluationModel.EvaluationModelSMNPlanNGrain
#End Region
End Class
