' Declares the controls of an ActiveReports report layout together with the private fields that
' hold the recommendation, evaluation, location and scenario state the report reads from. The
' controls fall into header items (brand and dealer pictures, title, page number and count), fixed
' Label captions, TextBox fields for run-time values, a RichTextBox comment and a disclaimer
' SubReport. The state fields have no initializers. Each therefore starts as Nothing, zero or an
' empty nullable, and must be assigned before the report reads it.
Imports SoilMate.Common
Imports SoilMate.ApplicationLayer
Imports SoilMate.ExceptionManagement

Partial Public Class rptNPlanNCotton2
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region " ActiveReports Designer generated code "
    ''' <summary>
    ''' The ActiveReports designer maintains this region, and hand edits here can be replaced when
    ''' it regenerates. Each field holds one control of the layout, and its declared type fixes what
    ''' that control can show: Label for fixed captions, TextBox for values written at run time,
    ''' Picture for images and Line for rules.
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
    ''' A SubReport control renders a separate report inside this one. It shows nothing until a
    ''' report object is assigned to it, so the disclaimer appears only when that happens.
    ''' </summary>
    Private srptDisclaimer As DataDynamics.ActiveReports.SubReport
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private Label8 As DataDynamics.ActiveReports.Label
    Private Label9 As DataDynamics.ActiveReports.Label
    Private Label10 As DataDynamics.ActiveReports.Label
    Private Label11 As DataDynamics.ActiveReports.Label
    Private Label12 As DataDynamics.ActiveReports.Label
    Private Label13 As DataDynamics.ActiveReports.Label
    Private Label14 As DataDynamics.ActiveReports.Label
    Private Label15 As DataDynamics.ActiveReports.Label
    Private Label16 As DataDynamics.ActiveReports.Label
    Private Label17 As DataDynamics.ActiveReports.Label
    Private Label18 As DataDynamics.ActiveReports.Label
    Private Label19 As DataDynamics.ActiveReports.Label
    Private Label20 As DataDynamics.ActiveReports.Label
    Private Label21 As DataDynamics.ActiveReports.Label
    Private Label23 As DataDynamics.ActiveReports.Label
    Private Label24 As DataDynamics.ActiveReports.Label
    Private Label27 As DataDynamics.ActiveReports.Label
    Private Label43 As DataDynamics.ActiveReports.Label
    Private Label44 As DataDynamics.ActiveReports.Label
    Private Label45 As DataDynamics.ActiveReports.Label
    Private Label46 As DataDynamics.ActiveReports.Label
    Private Label47 As DataDynamics.ActiveReports.Label
    Private Label48 As DataDynamics.ActiveReports.Label
    Private Label49 As DataDynamics.ActiveReports.Label
    Private Label42 As DataDynamics.ActiveReports.Label
    Private Label50 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' From here on, the TextBox fields carry the report's data. Unlike the Label captions declared
    ''' above, their text is meant to be set at run time.
    ''' </summary>
    Private text_TradingName As DataDynamics.ActiveReports.TextBox
    Private text_Paddock As DataDynamics.ActiveReports.TextBox
    Private text_Address As DataDynamics.ActiveReports.TextBox
    Private text_Phone As DataDynamics.ActiveReports.TextBox
    Private text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Private text_AdviserName As DataDynamics.ActiveReports.TextBox
    Private text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Private text_Location As DataDynamics.ActiveReports.TextBox
    Private text_Crop As DataDynamics.ActiveReports.TextBox
    Private text_LocationSoil As DataDynamics.ActiveReports.TextBox
    Private text_SampleDate As DataDynamics.ActiveReports.TextBox
    Private text_PlantingDate As DataDynamics.ActiveReports.TextBox
    Private text_HarvestDate As DataDynamics.ActiveReports.TextBox
    Private text_TestDate As DataDynamics.ActiveReports.TextBox
    Private text_TargetYield As DataDynamics.ActiveReports.TextBox
    Private text_TargetProtein As DataDynamics.ActiveReports.TextBox
    Private text_EstimatedNTE As DataDynamics.ActiveReports.TextBox
    Private text_GND As DataDynamics.ActiveReports.TextBox
    Private text_CND As DataDynamics.ActiveReports.TextBox
    Private text_SMN As DataDynamics.ActiveReports.TextBox
    Private text_RC As DataDynamics.ActiveReports.TextBox
    Private text_SMC As DataDynamics.ActiveReports.TextBox
    Private text_MC As DataDynamics.ActiveReports.TextBox
    Private text_EstTotalN As DataDynamics.ActiveReports.TextBox
    Private text_CNR As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The S1 to S4 fields form four parallel sets, one per number: barcode, depth from, depth to,
    ''' bulk density, NO3 and NH4. Together with the MineralN1 to MineralN4 and DepthWeighting
    ''' fields further down, a number added to or removed from one set must be added to or removed
    ''' from every set, or the sets no longer match up by number.
    ''' </summary>
    Private text_S1Barcode As DataDynamics.ActiveReports.TextBox
    Private text_S2Barcode As DataDynamics.ActiveReports.TextBox
    Private text_S1DepthTo As DataDynamics.ActiveReports.TextBox
    Private text_S2DepthTo As DataDynamics.ActiveReports.TextBox
    Private text_S3DepthTo As DataDynamics.ActiveReports.TextBox
    Private text_S1DepthFrom As DataDynamics.ActiveReports.TextBox
    Private text_S2DepthFrom As DataDynamics.ActiveReports.TextBox
    Private text_S3DepthFrom As DataDynamics.ActiveReports.TextBox
    Private text_S4Barcode As DataDynamics.ActiveReports.TextBox
    Private text_S4DepthTo As DataDynamics.ActiveReports.TextBox
    Private text_S4DepthFrom As DataDynamics.ActiveReports.TextBox
    Private text_S3Barcode As DataDynamics.ActiveReports.TextBox
    Private text_S1BulkDensity As DataDynamics.ActiveReports.TextBox
    Private text_S2BulkDensity As DataDynamics.ActiveReports.TextBox
    Private text_S3BulkDensity As DataDynamics.ActiveReports.TextBox
    Private text_S4BulkDensity As DataDynamics.ActiveReports.TextBox
    Private Label30 As DataDynamics.ActiveReports.Label
    Private text_S1NO3 As DataDynamics.ActiveReports.TextBox
    Private text_S2NO3 As DataDynamics.ActiveReports.TextBox
    Private text_S3NO3 As DataDynamics.ActiveReports.TextBox
    Private text_S4NO3 As DataDynamics.ActiveReports.TextBox
    Private Label51 As DataDynamics.ActiveReports.Label
    Private text_S1NH4 As DataDynamics.ActiveReports.TextBox
    Private text_S2NH4 As DataDynamics.ActiveReports.TextBox
    Private text_S3NH4 As DataDynamics.ActiveReports.TextBox
    Private text_S4NH4 As DataDynamics.ActiveReports.TextBox
    Private picture_NMS As DataDynamics.ActiveReports.Picture
    Private text_NMSSupport As DataDynamics.ActiveReports.TextBox
    Private text_NMSwww As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' These controls are declared Friend WithEvents rather than Private, so their events can be
    ''' handled with Handles clauses. Assigning a new instance to a WithEvents field moves those
    ''' handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents rtf_Comment As DataDynamics.ActiveReports.RichTextBox
    Friend WithEvents text_Description As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label26 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_MineralN1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MineralN2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MineralN3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_MineralN4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label29 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_S1DepthWeighting As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_S2DepthWeighting As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_S3DepthWeighting As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_S4DepthWeighting As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label31 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Value, Low and High boxes come in triplets for CNRPre, CNRPost, P and K. Each triplet
    ''' follows its own caption label, so keep the three boxes of a triplet together when moving or
    ''' renaming them.
    ''' </summary>
    Friend WithEvents text_CNRPre As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_CNRPreLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_CNRPreHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_CNRPost As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_CNRPostLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_CNRPostHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label33 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_P As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_PHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label34 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_K As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KLow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_KHigh As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label35 As DataDynamics.ActiveReports.Label
    Friend WithEvents text_S As DataDynamics.ActiveReports.TextBox
#End Region

#Region " Declarations "
    ''' <summary>
    ''' Holds the whole evaluation collection, separately from the single evaluation in
    ''' m_localRecommendationEvaluation. Both start as Nothing, so any loop over this field needs it
    ''' assigned first.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' A plain Integer reads as 0 until it is set. Nothing distinguishes an unset scenario from a
    ''' scenario whose value really is 0.
    ''' </summary>
    Private m_scenario As Integer

    ''' <summary>
    ''' Three recommendation-related objects are held side by side in separate fields. Each is set
    ''' and checked for Nothing on its own, and none is derived from another by these declarations.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
    ''' <summary>
    ''' The field is typed to the specific EvaluationModelSMNPlanNCotton class, so only that model,
    ''' or a class derived from it, can be stored here.
    ''' </summary>
    Private m_evaluationModelSMNPlanNCotton As EvaluationModel.EvaluationModelSMNPlanNCotton

    ''' <summary>
    ''' Starts as Nothing. Any member access on it before assignment throws a
    ''' NullReferenceException.
    ''' </summary>
    Private m_location As Data.Location
    ''' <summary>
    ''' Declared as Integer?, so it can hold no value at all, which is distinct from 0. Read it
    ''' through HasValue or GetValueOrDefault, because calling Value while it is empty throws an
    ''' InvalidOperationException.
    ''' </summary>
    Private m_locationSoilID As Integer?

#End Region
End Class
