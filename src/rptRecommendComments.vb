''' <summary>
''' The recommendation comments, or the evaluation comments when the recommendation has none.
''' </summary>
Partial Public Class rptRecommendComments

    Private m_localRecommendation As Recommendation.localRecommendation

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal PrintWidth As Single)
        MyBase.New()
        InitializeComponent()
        m_localRecommendation = localRecommendation
        Me.PrintWidth = PrintWidth
    End Sub

    Private Sub rptRecommendComments_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The text box takes the print width passed to the constructor, so the comments fill the
        ' width of the report that hosts this one.
        Me.rtfComments.Width = Me.PrintWidth
        Me.rtfComments.RTF = m_localRecommendation.Recommendation.RecommendationComments
        ' Tests the plain Text of the loaded RTF and not the RTF string, since RTF with no visible
        ' text still holds markup; Trim makes whitespace-only comments count as empty too.
        If Trim(Me.rtfComments.Text) = "" Then
            Me.rtfComments.RTF = m_localRecommendation.Recommendation.EvaluationComments
        End If
    End Sub

End Class
