''' <summary>
''' Title page of a recommendation report: the report title and sub-titles (or the report name when
''' none was entered) and the trading name, farm, paddock and recommendation.
''' </summary>
Partial Public Class rptCoverPage

    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Printed instead of the report title when the title is empty or Nothing.
    ''' </summary>
    Protected m_defaultTitle As String = "Recommendation Report"

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        MyBase.New()
        InitializeComponent()
        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        ' The width comes from the caller. ReportStart stretches the title labels to it.
        Me.PrintWidth = PrintWidth
    End Sub

    Private Sub rptCoverPage_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        For Each l_label As DataDynamics.ActiveReports.Label In New DataDynamics.ActiveReports.Label() {lblReportTitle, lblReportSubTitle1, lblReportSubTitle2, lblReportSubTitle3}
            l_label.Width = Me.PrintWidth
        Next
        With m_localRecommendation
            ' Appending "" turns Nothing into "", so a missing title and an empty title both print
            ' the default.
            If .ReportTitle & "" = "" Then
                lblReportTitle.Text = m_defaultTitle
            Else
                lblReportTitle.Text = .ReportTitle
            End If
            ' Sub-titles are copied as they are and get no default.
            lblReportSubTitle1.Text = .ReportSubTitle1
            lblReportSubTitle2.Text = .ReportSubTitle2
            lblReportSubTitle3.Text = .ReportSubTitle3
            txtRecommendation.Text = .Recommendation.RecommendationName
            ' Trading name, farm and paddock come from the first evaluation only. With no
            ' evaluations, those three boxes keep their designer text.
            If .localRecommendationEvaluationCollection.Count > 0 Then
                With .localRecommendationEvaluationCollection(0)
                    txtTradingName.Text = .TradingName()
                    txtFarm.Text = .FarmName()
                    txtPaddock.Text = .PaddockName()
                End With
            End If
        End With
        ' The printed date is the moment the report runs, with the month name taken from the
        ' current culture.
        txtDate.Text = Format(Now, "dd MMM yyyy")
    End Sub

End Class
