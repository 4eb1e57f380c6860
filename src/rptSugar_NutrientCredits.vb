' Builds the sugarcane nutrient-credits table of an ActiveReports report, with one column each for
' the Plant crop and the 1st to 4th ratoons. Each column shows baseline N, the mineralisation
' credit, adjusted baseline N, plant-type credit, irrigation credits and mill by-product credits.
' The constructor stores the recommendation and print width, and ReportStart applies the width.
' ReportHeader_Format reads the first evaluation's sugarcane model properties once and passes that
' list to fillCycle for every column. fillCycle looks up each figure through getPropertyValue,
' which searches with FindProperty; the two share the _propertyFind field, so it must be set
' before each search.
Imports DataDynamics.ActiveReports
Imports SoilMate.Data
Imports SoilMate.Recommendation

Partial Public Class rptSugar_NutrientCredits
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private label_Column1 As DataDynamics.ActiveReports.Label
    Private label_Column2 As DataDynamics.ActiveReports.Label
    Private label_Column3 As DataDynamics.ActiveReports.Label
    Private label_Rate As DataDynamics.ActiveReports.Label
    Private label_Kilograms As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' These boxes form the Plant column, the first fillCycle call in ReportHeader_Format.
    ''' </summary>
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
    ''' <summary>
    ''' The boxes ending in 4 fill the 3rd Ratoon column and those ending in 5 fill the 4th Ratoon
    ''' column (see the last two fillCycle calls).
    ''' </summary>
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

    Private Const c_product As String = "Product"
    Private Const c_application As String = "Application"
    Private Const c_timing As String = "Timing"

    ''' <summary>
    ''' The recommendation whose first evaluation supplies every figure in the table; it is read
    ''' only when the report header formats.
    ''' </summary>
    Private m_localRecommendation As localRecommendation
    Private m_reportParameters As ReportParameters
    ''' <summary>
    ''' Held from construction until ReportStart, where it becomes the report's PrintWidth.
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
    ''' Shared between getPropertyValue and FindProperty: it holds the name of the property being
    ''' searched for and keeps the last name searched after a lookup ends.
    ''' </summary>
    Private _propertyFind As String

#End Region

    ''' <summary>
    ''' The arguments are stored before InitializeComponent and are used only later, by the report's
    ''' event handlers.
    ''' </summary>
    Public Sub New( _
    ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, _
    ByVal reportParameters As SoilMate.Recommendation.ReportParameters, _
    ByVal PrintWidth As Single)

        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        InitializeComponent()
    End Sub

    Private Sub rptSugar_NutrientCredits_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Assigned when the run starts, so the width given to the constructor is the one in force
        ' while the sections format.
        Me.PrintWidth = m_printWidth
    End Sub

    ''' <summary>
    ''' Fills each cycle's column (Plant, Ratoon 1 to 4) with the sugarcane model's credits. Only the
    ''' first evaluation is read; without a sugarcane model the columns stay empty.
    ''' </summary>
    Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format
        If m_localRecommendation.localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMSugarcane Is Nothing Then Exit Sub
        ' getProperties is called once, and the same list feeds all five columns, so every lookup
        ' searches one snapshot of the model.
        Dim eval As List(Of SoilMate.EvalModelProperty) = m_localRecommendation.localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMSugarcane.getProperties
        ' Cycle is the text that goes inside the property names ("Plant" gives "Baseline N
        ' (Plant)"), while Heading is the caption shown at the top of the column; the two differ
        ' for the ratoons ("1st Ratoon" against "Ratoon 1").
        fillCycle(eval, "Plant", "Plant", text_Cycle, text_BaselineN, text_NMineralisation, text_AdjustedN, text_NFallow, text_IrrigationN, text_IrrigationK, text_IrrigationS, text_MillN, text_MillP, text_MillK, text_MillS)
        fillCycle(eval, "1st Ratoon", "Ratoon 1", text_Cycle2, text_BaselineN2, text_NMineralisation2, text_AdjustedN2, text_NFallow2, text_IrrigationN2, text_IrrigationK2, text_IrrigationS2, text_MillN2, text_MillP2, text_MillK2, text_MillS2)
        fillCycle(eval, "2nd Ratoon", "Ratoon 2", text_Cycle3, text_BaselineN3, text_NMineralisation3, text_AdjustedN3, text_NFallow3, text_IrrigationN3, text_IrrigationK3, text_IrrigationS3, text_MillN3, text_MillP3, text_MillK3, text_MillS3)
        fillCycle(eval, "3rd Ratoon", "Ratoon 3", text_Cycle4, text_BaselineN4, text_NMineralisation4, text_AdjustedN4, text_NFallow4, text_IrrigationN4, text_IrrigationK4, text_IrrigationS4, text_MillN4, text_MillP4, text_MillK4, text_MillS4)
        fillCycle(eval, "4th Ratoon", "Ratoon 4", text_Cycle5, text_BaselineN5, text_NMineralisation5, text_AdjustedN5, text_NFallow5, text_IrrigationN5, text_IrrigationK5, text_IrrigationS5, text_MillN5, text_MillP5, text_MillK5, text_MillS5)
    End Sub

    ''' <summary>
    ''' One cycle's column, from the model's properties named for that cycle ("(Plant)", "(1st Ratoon)"
    ''' ...). The mineralisation credit is what organic carbon takes off the baseline (baseline less
    ''' adjusted baseline); the irrigation K and S credits are one figure for every cycle.
    ''' </summary>
    Private Sub fillCycle(ByVal eval As List(Of SoilMate.EvalModelProperty), ByVal Cycle As String, ByVal Heading As String, ByVal CycleBox As DataDynamics.ActiveReports.TextBox, _
    ByVal BaselineN As DataDynamics.ActiveReports.TextBox, ByVal NMineralisation As DataDynamics.ActiveReports.TextBox, ByVal AdjustedN As DataDynamics.ActiveReports.TextBox, ByVal NFallow As DataDynamics.ActiveReports.TextBox, _
    ByVal IrrigationN As DataDynamics.ActiveReports.TextBox, ByVal IrrigationK As DataDynamics.ActiveReports.TextBox, ByVal IrrigationS As DataDynamics.ActiveReports.TextBox, _
    ByVal MillN As DataDynamics.ActiveReports.TextBox, ByVal MillP As DataDynamics.ActiveReports.TextBox, ByVal MillK As DataDynamics.ActiveReports.TextBox, ByVal MillS As DataDynamics.ActiveReports.TextBox)
        CycleBox.Text = Heading
        ' The adjusted baseline must be read before the mineralisation step below, because that
        ' step subtracts the two figures already placed in the boxes.
        BaselineN.Text = getPropertyValue("Baseline N (" & Cycle & ")", eval)
        AdjustedN.Text = getPropertyValue("Adjusted Baseline N (" & Cycle & ")", eval)
        ' Worked example: baseline "160.00" and adjusted "130.00" give "30.00". When either lookup
        ' returns "" (no property or no figure), IsNumeric is False, and the mineralisation box is
        ' left as it was.
        If IsNumeric(BaselineN.Text) And IsNumeric(AdjustedN.Text) Then NMineralisation.Text = (CDec(BaselineN.Text) - CDec(AdjustedN.Text)).ToString("0.00")
        NFallow.Text = getPropertyValue("Plant Type Credit N (" & Cycle & ")", eval)
        IrrigationN.Text = getPropertyValue("Irrigation Credit N (" & Cycle & ")", eval)
        IrrigationK.Text = getPropertyValue("Irrigation Credit K", eval)
        IrrigationS.Text = getPropertyValue("Irrigation Credit S", eval)
        ' The four mill by-product names all follow the same "Mill By-Product Credit <nutrient>
        ' (<cycle>)" pattern, so a renamed model property would show here as an empty box.
        MillN.Text = getPropertyValue("Mill By-Product Credit N (" & Cycle & ")", eval)
        MillP.Text = getPropertyValue("Mill By-Product Credit P (" & Cycle & ")", eval)
        MillK.Text = getPropertyValue("Mill By-Product Credit K (" & Cycle & ")", eval)
        MillS.Text = getPropertyValue("Mill By-Product Credit S (" & Cycle & ")", eval)
    End Sub

    ''' <summary>
    ''' The property's figure as the model window shows it ("160.00"); empty when the model has no
    ''' figure for it (e.g. no K calculation) or no property has this exact name.
    ''' </summary>
    Private Function getPropertyValue(ByVal PropertyName As String, ByVal MyList As List(Of EvalModelProperty)) As String
        ' FindProperty takes no name argument and reads this field instead.
        _propertyFind = PropertyName
        ' List.Find returns the first property in list order that FindProperty accepts, so if the
        ' model holds duplicate names the earlier one wins, and a name that is absent gives
        ' Nothing.
        Dim myProperty As EvalModelProperty = MyList.Find(AddressOf FindProperty)
        If myProperty Is Nothing Then Return ""
        ' Value is converted to text without any formatting here, so the box shows whatever the
        ' model's value turns into as a string.
        Return CStr(myProperty.Value)
    End Function

    ''' <summary>
    ''' Predicate for List.Find against _propertyFind, which getPropertyValue sets just before searching.
    ''' </summary>
    Private Function FindProperty(ByVal myProperty As EvalModelProperty) As Boolean
        ' The name must match in full, including the cycle text in brackets; "Baseline N (Plant)"
        ' does not match "Baseline N".
        Return myProperty.Property = _propertyFind
    End Function

End Class
