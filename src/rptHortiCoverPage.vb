''' <summary>
''' Title page of a horticulture recommendation report: the cover page with its own default title.
''' </summary>
Public Class rptHortiCoverPage
    Inherits rptCoverPage

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        MyBase.New(localRecommendation, reportParameters, PrintWidth)
        m_defaultTitle = "Horticulture Recommendation Report"
    End Sub

End Class
