Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Imports SoilMate.Common
Imports SoilMate.Recommendation
Imports SoilMate.CommonFunctions
Imports SoilMate.CommonRptFunctions
Imports SoilMate.Data

Partial Public Class rptSugar_RecommendedRates
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' WithEvents lets a method handle this section's events through a Handles clause instead of
    ''' AddHandler.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    ''' <summary>
    ''' The Detail section is formatted once for each record the report reads, so anything its
    ''' handlers do runs once per row rather than once per report.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    ''' <summary>
    ''' ReportFooter prints once, after the last Detail record, and ReportHeader prints once before
    ''' the first, so totals or closing text belong here and not in Detail.
    ''' </summary>
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    ''' <summary>
    ''' label_Column1 and text_Cycle are declared without WithEvents, so no Handles clause can bind
    ''' to them; any handler for them would need AddHandler.
    ''' </summary>
    Private label_Column1 As DataDynamics.ActiveReports.Label
    Private text_Cycle As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Label6 to Label9 are WithEvents, unlike label_Column1, so a Handles clause may bind to them;
    ''' their numbered names say nothing of their content, so check the designer layout before
    ''' editing one.
    ''' </summary>
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Each nutrient has five boxes, one unsuffixed and four ending 2 to 5, mirroring text_Cycle to
    ''' text_Cycle5. Adding a nutrient or a cycle means declaring every box in that set.
    ''' </summary>
    Private WithEvents text_N As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_P As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_K As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_S As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Line controls only draw rules on the page and hold no data; together with Line17 and Line18
    ''' further down they are every Line field the class declares, so moving a column means checking
    ''' each of them.
    ''' </summary>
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
    ''' <summary>
    ''' text_Comments stands apart from the per-cycle nutrient boxes and has no numbered siblings.
    ''' </summary>
    Private WithEvents text_Comments As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' For Ca, Mg, Zn, Cu and Si the boxes ending 2 and 3 are declared in this block, paired per
    ''' nutrient, while their boxes ending 4 and 5 follow after text_Cycle4 and text_Cycle5.
    ''' </summary>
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
    ''' <summary>
    ''' text_Cycle4 and text_Cycle5 share their suffix with the nutrient boxes below, so the suffix
    ''' is what ties a cycle box to its nutrient boxes.
    ''' </summary>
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

#Region "Member Variables"

    ''' <summary>
    ''' Each of these three string constants gives one definition for its text, so every reference
    ''' to c_product, c_application or c_timing picks up a change made here.
    ''' </summary>
    Private Const c_product As String = "Product"
    Private Const c_application As String = "Application"
    Private Const c_timing As String = "Timing"
    ''' <summary>
    ''' Until assigned, these object fields are Nothing and the Single fields are 0. Any size or
    ''' width taken from them before they are set will be 0.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' m_reportRowCollection and m_reportRow are separate fields, so the single ReportRow held here
    ''' is not tied by the language to being an item of the collection.
    ''' </summary>
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    ''' <summary>
    ''' Both sizes are Single, so assigning a Double to them narrows the value, which Option Strict
    ''' On would require to be written as an explicit conversion.
    ''' </summary>
    Private m_normalSize As Single
    Private m_titleSize As Single
    ''' <summary>
    ''' Reading Rows or Columns of m_dtAnalyteStatus while it is still Nothing throws a
    ''' NullReferenceException, so any code that uses it must run after it has been assigned.
    ''' </summary>
    Private m_dtAnalyteStatus As DataTable

#End Region

#Region "Properties"

#End Region

End Class
