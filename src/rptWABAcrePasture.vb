' Lays out a report built on ActiveReports3 with a page header, a detail section and a page
' footer, fixed labels, and text boxes whose names pair phosphorus, potassium and sulphur targets,
' increases, capital and maintenance figures with pasture, rainfall, stocking rate and soil
' texture inputs. Next to the controls, it keeps recommendation, evaluation, evaluation-model and
' location objects and a scenario number as private fields. Because the class is Partial, Visual
' Basic merges it with every other declaration of the same name, so all parts share these fields.
Partial Public Class rptWABAcrePasture
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region " ActiveReports Designer generated code "

    ''' <summary>
    ''' The three sections are declared WithEvents so that methods in this class can attach to their
    ''' events with Handles clauses. Without WithEvents, such handlers could not use Handles.
    ''' </summary>
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    ''' <summary>
    ''' Controls declared without WithEvents, like these labels and the first group of text boxes,
    ''' cannot be named in a Handles clause. Their events can only be wired with AddHandler.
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

    Private text_PastureComposition As DataDynamics.ActiveReports.TextBox
    Private text_RainfallZone As DataDynamics.ActiveReports.TextBox
    Private text_StockingRate As DataDynamics.ActiveReports.TextBox
    Private text_SoilTexture As DataDynamics.ActiveReports.TextBox
    Private text_TargetP As DataDynamics.ActiveReports.TextBox
    Private text_PIncrease As DataDynamics.ActiveReports.TextBox
    Private text_PCapital As DataDynamics.ActiveReports.TextBox
    Private text_SoilBuildUpDepth As DataDynamics.ActiveReports.TextBox
    Private text_BuildUpPeriod As DataDynamics.ActiveReports.TextBox
    Private text_PMaintenance As DataDynamics.ActiveReports.TextBox
    Private text_TargetK As DataDynamics.ActiveReports.TextBox
    Private text_PRateMaintenance As DataDynamics.ActiveReports.TextBox
    Private text_KRateMaintenance As DataDynamics.ActiveReports.TextBox
    Private text_SRateMaintenance As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' From here on the controls are WithEvents, so Handles clauses can attach to them directly.
    ''' </summary>
    Private WithEvents text_SRateModel As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label52 As DataDynamics.ActiveReports.Label
    Private WithEvents Label53 As DataDynamics.ActiveReports.Label
    Private WithEvents text_PRateModel As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_KRateModel As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Friend access makes these controls reachable from any code in the same assembly, not only
    ''' from this class.
    ''' </summary>
    Friend WithEvents text_PAnnualCapital As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_KIncrease As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KCapital As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KMaintenance As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KAnnualCapital As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_STarget As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label18 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label20 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label
#End Region

    ''' <summary>
    ''' Reference-typed fields start as Nothing until assigned. Reading a member of one before
    ''' assignment raises NullReferenceException.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As SoilMate.Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' As a plain Integer, the scenario defaults to 0 until set.
    ''' </summary>
    Private m_scenario As Integer
    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As SoilMate.Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As SoilMate.Recommendation.localRecommendationSoilMate
    Private m_evalModelWABAcrePasture As SoilMate.EvaluationModel.EvaluationModelWABAcrePasture
    Private m_location As SoilMate.Data.Location
    ''' <summary>
    ''' Integer? starts as Nothing, so readers must check HasValue first. Reading Value while it is
    ''' empty throws InvalidOperationException.
    ''' </summary>
    Private m_locationSoilID As Integer?

End Class
