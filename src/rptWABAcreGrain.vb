' Declares the fields of an ActiveReport3 report that evaluates a grain crop. The fields cover the
' page header, detail and footer sections, caption labels, and text boxes for grain price,
' interest, crop, target yield, and the P, K and S rates and prices. They also hold the
' recommendation, evaluation, location and scenario values the report works from. Nothing is
' assigned here, so each field stays Nothing, or zero, until other parts of the partial class set
' it.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Recommendation

Partial Public Class rptWABAcreGrain
    Inherits ActiveReport3

#Region " Member variables "
    ''' <summary>
    ''' WithEvents lets methods of this class handle the section events through Handles clauses.
    ''' </summary>
    Private WithEvents PageHeader As PageHeader
    Private WithEvents Detail As Detail
    Private WithEvents PageFooter As PageFooter
    Private Label1 As Label
    Private Label2 As Label
    Private Label3 As Label

    Private Label5 As Label
    Private Label6 As Label
    Private Label7 As Label

    Private Label9 As Label
    Private Label13 As Label
    Private Label14 As Label
    Private Label15 As Label
    Private Label16 As Label
    Private Label23 As Label
    Private Label24 As Label
    Private Label43 As Label
    Private Label49 As Label

    Private text_ExpGrainPrice As TextBox
    Private text_InterestRate As TextBox
    Private text_InterestPeriod As TextBox
    Private text_Crop As TextBox
    Private text_TargetYield As TextBox
    Private text_SWeightedMean As TextBox
    Private text_PAdjusted As TextBox
    Private text_ExpectedPPrice As TextBox
    Private text_ExpectedKPrice As TextBox
    Private text_FuturePPrice As TextBox
    Private text_FutureKPrice As TextBox
    Private text_PRateRemoval As TextBox
    Private text_KRateRemoval As TextBox
    Private text_SRateRemoval As TextBox

    ''' <summary>
    ''' These model rate boxes are WithEvents, unlike the removal rate boxes above, so their events
    ''' can be handled in the class.
    ''' </summary>
    Private WithEvents text_SRateModel As TextBox
    Private WithEvents text_PRateModel As TextBox
    Private WithEvents text_KRateModel As TextBox
    Friend WithEvents text_KAdjusted As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label

    Friend WithEvents text_TradingName As TextBox
#End Region

    'Recommendation
    Private m_localRecommendationEvaluationCollection As localRecommendationEvaluationCollection
    ''' <summary>
    ''' This Integer defaults to 0 until a scenario is set.
    ''' </summary>
    Private m_scenario As Integer
    Private m_localRecommendation As localRecommendation
    Private m_localRecommendationEvaluation As localRecommendationEvaluation
    Private m_localRecommendationSoilMate As localRecommendationSoilMate

    Private m_evalWABAcreGrain As EvaluationModel.EvaluationModelWABAcreGrain

    Private m_location As Data.Location
    ''' <summary>
    ''' This is Nullable so that a location without a soil ID can be held as Nothing rather than as
    ''' a sentinel number.
    ''' </summary>
    Private m_locationSoilID As Nullable(Of Int32)

    'Disclaimer

End Class
