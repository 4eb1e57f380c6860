' Holds the layout controls and the data state for a title page report built on the ActiveReports
' 3 base class. The three section fields divide the page into a header, a body and a footer, and
' the picture, line, label, text box and subreport fields are the controls placed in those
' sections. The private fields at the end are not controls: they hold recommendation, evaluation,
' location and report parameter objects, a scenario number and a print width that any member of
' the class can read. Object fields start as Nothing, and the Integer and Single fields start at
' zero, until something assigns them.
Partial Public Class rptSugar_Title
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' WithEvents on the section fields lets methods of this class handle section events, such as
    ''' formatting, through a Handles clause. A field declared without WithEvents cannot be named in
    ''' a Handles clause.
    ''' </summary>
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    ''' <summary>
    ''' The controls from here down to text_NMSwww are declared without WithEvents, so code can set
    ''' their properties but cannot handle their events through Handles clauses.
    ''' </summary>
    Private picture_Brand As DataDynamics.ActiveReports.Picture
    Private Line2 As DataDynamics.ActiveReports.Line
    Private lineHoriz As DataDynamics.ActiveReports.Line
    Private label_ReportTitle As DataDynamics.ActiveReports.Label
    Private label_Location As DataDynamics.ActiveReports.Label
    Private imgDealerBitmap1 As DataDynamics.ActiveReports.Picture
    Private imgDealerBitmap2 As DataDynamics.ActiveReports.Picture
    Private label_Page As DataDynamics.ActiveReports.Label
    Private txtPageNumber As DataDynamics.ActiveReports.TextBox
    Private txtPageCount As DataDynamics.ActiveReports.TextBox
    Private Label As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' A SubReport control embeds a separate report inside this one's layout, so its content comes
    ''' from that report rather than from the fields of this class.
    ''' </summary>
    Private srptDisclaimer As DataDynamics.ActiveReports.SubReport
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private Label12 As DataDynamics.ActiveReports.Label
    Private Label13 As DataDynamics.ActiveReports.Label
    Private Label14 As DataDynamics.ActiveReports.Label
    Private Label15 As DataDynamics.ActiveReports.Label
    Private Label16 As DataDynamics.ActiveReports.Label
    Private Label22 As DataDynamics.ActiveReports.Label
    Private Label23 As DataDynamics.ActiveReports.Label
    Private Label24 As DataDynamics.ActiveReports.Label
    Private Label25 As DataDynamics.ActiveReports.Label
    Private Label26 As DataDynamics.ActiveReports.Label
    Private Label27 As DataDynamics.ActiveReports.Label
    Private Label28 As DataDynamics.ActiveReports.Label
    Private Label49 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Each text box below is paired by position with one of the numbered Label fields above it.
    ''' The text box carries a value such as trading name, paddock, sampling date or crop class,
    ''' while the label carries that value's caption.
    ''' </summary>
    Private text_TradingName As DataDynamics.ActiveReports.TextBox
    Private text_Paddock As DataDynamics.ActiveReports.TextBox
    Private text_Address As DataDynamics.ActiveReports.TextBox
    Private text_Phone As DataDynamics.ActiveReports.TextBox
    Private text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Private text_AdviserName As DataDynamics.ActiveReports.TextBox
    Private text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Private text_ProductCode As DataDynamics.ActiveReports.TextBox
    Private text_SamplingDate As DataDynamics.ActiveReports.TextBox
    Private text_AnalysisDate As DataDynamics.ActiveReports.TextBox
    Private text_Barcode As DataDynamics.ActiveReports.TextBox
    Private text_District As DataDynamics.ActiveReports.TextBox
    Private text_CropClass As DataDynamics.ActiveReports.TextBox
    Private text_DistrictYieldPotential As DataDynamics.ActiveReports.TextBox
    Private text_AverageBlockYield As DataDynamics.ActiveReports.TextBox
    Private text_Fallow As DataDynamics.ActiveReports.TextBox
    Private text_Legume As DataDynamics.ActiveReports.TextBox
    Private picture_NMS As DataDynamics.ActiveReports.Picture
    Private text_NMSSupport As DataDynamics.ActiveReports.TextBox
    Private text_NMSwww As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' From here on, every control is declared WithEvents, so its events can also be handled with
    ''' Handles clauses. Label10 and the three GPS labels are Friend, so other code in the same
    ''' assembly can reach them directly, unlike the Private controls.
    ''' </summary>
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Farm As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Laboratory As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents text_ReportNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Depth As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Harvested As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents text_DryMatterRating As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents text_IrrigationVolume As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The three concentration text boxes share no separate caption fields of their own in this
    ''' block; only Label21 precedes them.
    ''' </summary>
    Private WithEvents text_NConcentration As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_KConcentration As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SConcentration As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label32 As DataDynamics.ActiveReports.Label
    Private WithEvents text_MillByProduct As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label33 As DataDynamics.ActiveReports.Label
    Private WithEvents text_MillAppRate As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label34 As DataDynamics.ActiveReports.Label
    Private WithEvents Label35 As DataDynamics.ActiveReports.Label
    Private WithEvents imgDealerBitmap3 As DataDynamics.ActiveReports.Picture
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Friend WithEvents label_GpsFormat As DataDynamics.ActiveReports.Label
    Friend WithEvents label_GpsGridDatum As DataDynamics.ActiveReports.Label
    Friend WithEvents label_GpsCoordinates As DataDynamics.ActiveReports.Label
    Private WithEvents text_GpsFormat As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_GpsGridDatum As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' These fields hold the report's data rather than its layout. Because they are Private and no
    ''' constructor is declared here, they remain unset until some member of this class assigns
    ''' them.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Private m_scenario As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
    Private m_evaluationModelSMNPlanNGrain As EvaluationModel.EvaluationModelSMNPlanNGrain

    Private m_location As Data.Location
    ''' <summary>
    ''' Declared as Integer? so that the absence of a soil ID is held as Nothing, which can be told
    ''' apart from a real ID of 0.
    ''' </summary>
    Private m_locationSoilID As Integer?
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' A Single that starts at 0 until assigned, so any layout arithmetic that reads it before
    ''' assignment works with a zero width.
    ''' </summary>
    Private m_printWidth As Single

End Class
