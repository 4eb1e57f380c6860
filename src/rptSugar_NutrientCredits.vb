Imports DataDynamics.ActiveReports
Imports SoilMate.Data
Imports SoilMate.Recommendation

Partial Public Class rptSugar_NutrientCredits
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' These controls are Private without WithEvents. No Handles clause can name them, and code
    ''' outside this class cannot reach them.
    ''' </summary>
    Private label_Column1 As DataDynamics.ActiveReports.Label
    Private label_Column2 As DataDynamics.ActiveReports.Label
    Private label_Column3 As DataDynamics.ActiveReports.Label
    Private label_Rate As DataDynamics.ActiveReports.Label
    Private label_Kilograms As DataDynamics.ActiveReports.Label
    Private text_Cycle As DataDynamics.ActiveReports.TextBox
    Private text_BaselineN As DataDynamics.ActiveReports.TextBox
    Private text_NMineralisation As DataDynamics.ActiveReports.TextBox
    Private text_IrrigationN As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line17 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line18 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line19 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line20 As DataDynamics.ActiveReports.Line
    Friend WithEvents text_Cycle4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Cycle5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_BaselineN4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_BaselineN5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_NMineralisation4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_NMineralisation5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_AdjustedN4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_AdjustedN5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_NFallow4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_NFallow5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_IrrigationN4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_IrrigationN5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_IrrigationK4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_IrrigationK5 As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Private constants, so their text is visible only inside this class.
    ''' </summary>
    Private Const c_product As String = "Product"
    Private Const c_application As String = "Application"
    Private Const c_timing As String = "Timing"

    ''' <summary>
    ''' Reference-type fields start as Nothing until assigned. Code that reads them before
    ''' assignment will throw a NullReferenceException.
    ''' </summary>
    Private m_localRecommendation As localRecommendation
    Private m_reportParameters As ReportParameters
    ''' <summary>
    ''' Single fields start at 0 until assigned, so a width or size read before setup is zero.
    ''' </summary>
    Private m_printWidth As Single
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    Private m_normalSize As Single
    Private m_titleSize As Single
    Private m_dtAnalyteStatus As System.Data.DataTable
    Private m_dataUtil As DataUtil

#Region " Properties "

    ''' <summary>
    ''' Private backing field; it starts as Nothing until assigned.
    ''' </summary>
    Private _propertyFind As String

#End Region

    ''' <summary>
    ''' Handles the header's Format event. It does nothing, so the header prints as laid out.
    ''' </summary>
    Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format

    End Sub

End Class
