' Fills an unbound fertilizer table from the blends of the linked recommendation, one blend per
' detail row. ReportStart resets a row cursor, each FetchData call copies the blend at the cursor
' into the three fields and advances it, and EOF is raised once the cursor reaches the blend
' count. ReportEnd clears the link, so the link passed to the constructor must be set for the
' whole run.
Imports DataDynamics.ActiveReports
Imports SoilMate.Link
Imports SoilMate.Recommendation

Public Class rptNutrientBalanceLinkFertilizer
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Dim m_nutrientBalanceLink As NutrientBalanceLink
    Dim m_printWidth As Single
    ''' <summary>
    ''' Index of the next blend to print. With 3 blends, rows 0 to 2 print and the fourth fetch sees
    ''' 3 &gt;= 3 and ends the report.
    ''' </summary>
    Dim m_row As Integer

#Region "Public Sub New"

    Public Sub New(ByVal NutrientBalanceLink As NutrientBalanceLink, ByVal PrintWidth As Single)
        ' This call is required by the Visual Designer.
        InitializeComponent()
        m_nutrientBalanceLink = NutrientBalanceLink
        m_printWidth = PrintWidth
    End Sub

#End Region

    Private Sub rptNutrientBalanceLinkFertilizer_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Reset so each run starts at the first blend.
        m_row = 0
    End Sub

    Private Sub rptNutrientBalanceLinkFertilizer_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        m_nutrientBalanceLink = Nothing
    End Sub

    Private Sub rptNutrientBalanceLinkFertilizer_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        ' An empty blend collection ends the report on the first fetch, giving no detail rows.
        If m_row >= m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Count Then
            eArgs.EOF = True
            Exit Sub
        Else
            eArgs.EOF = False
        End If

        Dim recommendationBlend As localRecommendationBlend = m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection(m_row)
        field_Fertilizer.Value = recommendationBlend.Blend.BlendName
        field_Rate.Value = recommendationBlend.RateLink
        ' The unit label depends on this entry's application type ID as well as the blend.
        field_Units.Value = recommendationBlend.Blend.GetApplicationTypeUnitPerArea(recommendationBlend.FPDApplicationTypeID)

        ' Advanced only after the fields are filled, so the next fetch reads the following blend.
        m_row += 1
    End Sub
End Class
