Imports SoilMate.Recommendation
Partial Public Class rptLimeMate

    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Designer variables"
    Private WithEvents picture_Brand As DataDynamics.ActiveReports.Picture
    Private WithEvents lineHoriz As DataDynamics.ActiveReports.Line
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents imgDealerBitmap1 As DataDynamics.ActiveReports.Picture
    Private WithEvents imgDealerBitmap2 As DataDynamics.ActiveReports.Picture
    Private WithEvents ReportInfo_PageDetail As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents text_NMSwww As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_QUASARENSupport As DataDynamics.ActiveReports.TextBox
    Private WithEvents picture_QUASAREN As DataDynamics.ActiveReports.Picture
    Private WithEvents Label As DataDynamics.ActiveReports.Label
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents Label23 As DataDynamics.ActiveReports.Label
    Private WithEvents label_LimeMate_TargetpH As DataDynamics.ActiveReports.Label
    Private WithEvents Label26 As DataDynamics.ActiveReports.Label
    Private WithEvents Label27 As DataDynamics.ActiveReports.Label
    Private WithEvents Label28 As DataDynamics.ActiveReports.Label
    Private WithEvents text_TradingName As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Paddock As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Address As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Phone As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AdviserName As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_Depth As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_TargetpH As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_OC As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_SoilTexture As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_Clay As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents text_LimeMate_eCEC As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents text_LimeMate_LimeEffectiveNeutralisingValue As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents text_LimeMate_CalculatedpHBufferCapacity As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_CalculatedBulkDensity As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_RateLime As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_Lime_Cost As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    Private WithEvents Label30 As DataDynamics.ActiveReports.Label
    Private WithEvents Label31 As DataDynamics.ActiveReports.Label
    Private WithEvents Label32 As DataDynamics.ActiveReports.Label
    Private WithEvents Label33 As DataDynamics.ActiveReports.Label
    Friend WithEvents subreport_LimeMateProduct As DataDynamics.ActiveReports.SubReport
    Private WithEvents subreport_Disclaimer As DataDynamics.ActiveReports.SubReport
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Comments As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label16 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents label_Location As DataDynamics.ActiveReports.Label
    Private WithEvents label_ReportTitle As DataDynamics.ActiveReports.Label
    Friend WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents label_SodiCalc_SoilpH As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_SoilpH_H2O As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label25 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_SoilpH_CaCl2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents imgDealerBitmap3 As DataDynamics.ActiveReports.Picture

#End Region

    Public Sub New(ByVal localRecommendationEvaluationCollection As localRecommendationEvaluationCollection, ByVal scenario As Integer)
        MyBase.New()

        'This method is required for the Windows Form Designer.
        Me.InitializeComponent()

        'Define local variables
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection(0)
        m_evaluationModelSMSoilAmendments = m_localRecommendationEvaluationCollection(0).Extra.EvaluationModelSMSoilAmendments
    End Sub

End Class
