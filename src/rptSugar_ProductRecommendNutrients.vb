Imports SoilMate.Recommendation.ReportRow.relativeValue
Imports SoilMate.Recommendation.localRecommendation.Recommendationapplication
Imports SoilMate.Recommendation.ReportRow.recommendationCategory
Imports SoilMate.Data.DataUtil
Imports SoilMate.HomePresenter
Partial Public Class rptSugar_ProductRecommendNutrients

    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' This ActiveReports 3 report keeps its layout fields in this part of the class. The section
    ''' fields are WithEvents so that a Handles clause can bind to their events.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    ''' <summary>
    ''' label_Column1 and text_Cycle are declared without WithEvents, so no Handles clause can bind
    ''' to their events. Add WithEvents before writing such a handler.
    ''' </summary>
    Private label_Column1 As DataDynamics.ActiveReports.Label
    Private text_Cycle As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Each nutrient has one text box per cycle column. The unsuffixed box is the first cycle and
    ''' the suffixes 2 to 5 are the later ones. A new nutrient row needs all five boxes.
    ''' </summary>
    Private WithEvents text_N As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Ca As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Mg As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Zn As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cu As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Si As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The cycle heading boxes follow the same suffix scheme as the nutrient boxes. A heading and
    ''' the values under it must share a suffix to stay in one column.
    ''' </summary>
    Private WithEvents text_Cycle2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_N2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_N3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents Line10 As DataDynamics.ActiveReports.Line
    Private WithEvents Line11 As DataDynamics.ActiveReports.Line
    Private WithEvents Line12 As DataDynamics.ActiveReports.Line
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Line14 As DataDynamics.ActiveReports.Line
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents text_Ca2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Ca3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Mg2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Mg3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Zn2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Zn3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cu2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cu3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Si2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Si3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cycle5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_N4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_N5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Ca4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Ca5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Mg4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Mg5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Zn4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Zn5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cu4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Cu5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Si4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Si5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
    Private WithEvents Line18 As DataDynamics.ActiveReports.Line

    Private WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Each literal is held in a constant so that every use of it reads the same text.
    ''' </summary>
    Private Const c_product As String = "Product"
    Private Const c_application As String = "Application"
    Private Const c_timing As String = "Timing"
    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation
    Private m_reportParameters As SoilMate.Recommendation.ReportParameters
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    Private m_normalSize As Single
    Private m_titleSize As Single
    Private m_dtAnalyteStatus As DataTable
    ''' <summary>
    ''' These nine ids are distinct and not contiguous: 1, 2, 4 to 9, and 14. Name each nutrient by
    ''' its constant rather than looping over a numeric range. Two nutrients with the same value
    ''' could not be told apart.
    ''' </summary>
    Private Const NITROGEN As Integer = 4
    Private Const PHOSPHORUS As Integer = 6
    Private Const POTASSIUM As Integer = 7
    Private Const SULFUR As Integer = 5
    Private Const CALCIUM As Integer = 8
    Private Const MAGNESIUM As Integer = 9
    Private Const ZINC As Integer = 2
    Private Const COPPER As Integer = 1
    Private Const SILICON As Integer = 14

End Class
