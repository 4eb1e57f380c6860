Imports DataDynamics.ActiveReports

''' <summary>
''' The DSE link report: the monthly DSE plan of the evaluations.
''' Unbound report: ReportStart queues the subreports, and each Detail row shows the next one in
''' queue order, so the order of the addSubReport calls is the printed order.
''' </summary>
Partial Public Class rep_DSELink

    Private m_subReportCollection As New List(Of ActiveReport3)
    Private m_pageBreakCollection As New List(Of Boolean)
    ''' <summary>
    ''' 1-based index of the subreport being shown; 0 before the first FetchData.
    ''' </summary>
    Private m_report As Integer
    Private m_DSELink As DSELink
    Private m_localRecommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation)
    Private m_scenario As Integer

    Public Sub New(ByVal DSELink As DSELink, ByVal localRecommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation), ByVal scenario As Integer)
        MyBase.New()
        InitializeComponent()
        m_DSELink = DSELink
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
    End Sub

    Private Sub addSubReport(ByVal pageBreak As Boolean, ByVal report As ActiveReport3)
        m_subReportCollection.Add(report)
        m_pageBreakCollection.Add(pageBreak)
    End Sub

    Private Sub rep_DSELink_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        SetPrinterMargins(Me, -1)
        Me.subrptTemplate.Width = Me.PrintWidth
        Me.lineHoriz.X2 = Me.PrintWidth
        Me.txtPageDetail.Left = Me.PrintWidth - Me.txtPageDetail.Width
        Me.lblTitle.Text = "DSE Link"

        addSubReport(False, New rep_DSELinkMonth(m_DSELink, m_localRecommendationEvaluationCollection, m_scenario, Me.PrintWidth))

        m_report = 0
    End Sub

    Private Sub rep_DSELink_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        m_report += 1
        eArgs.EOF = m_report > m_subReportCollection.Count
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If m_report < 1 Or m_report > m_subReportCollection.Count Then Exit Sub
        Me.subrptTemplate.Report = m_subReportCollection(m_report - 1)
        If m_pageBreakCollection(m_report - 1) Then
            Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.Before
        Else
            Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.None
        End If
    End Sub

    Private Sub PageHeader_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.BeforePrint
        Me.txtPageDetail.Text = "Page " & Me.txtPageNumber.Text & " of " & Me.txtPageCount.Text
    End Sub

End Class
