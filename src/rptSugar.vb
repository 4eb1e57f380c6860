Imports DataDynamics.ActiveReports

''' <summary>
''' The sugarcane recommendation report: title, nutrient credits, the analysis of each evaluation,
''' recommended rates and their nutrients, comments, a blank recommendation sheet, then the
''' disclaimer. The sugarcane report parameters use the shared title, analysis and recommendation
''' parameters.
''' Unbound report: ReportStart queues the subreports, and each Detail row shows the next one in
''' queue order, so the order of the addSubReport calls is the printed order.
''' </summary>
Partial Public Class rptSugar

    Private m_subReportCollection As New List(Of ActiveReport3)
    Private m_pageBreakCollection As New List(Of Boolean)
    ''' <summary>
    ''' 1-based index of the subreport being shown; 0 before the first FetchData.
    ''' </summary>
    Private m_report As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_reportParameters As Recommendation.ReportParameters

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters)
        MyBase.New()
        InitializeComponent()
        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
    End Sub

    Private Sub addSubReport(ByVal pageBreak As Boolean, ByVal report As ActiveReport3)
        m_subReportCollection.Add(report)
        m_pageBreakCollection.Add(pageBreak)
    End Sub

    Private Sub rptSugar_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        SetPrinterMargins(Me, -1)
        Me.subrptTemplate.Width = Me.PrintWidth
        Me.lineHoriz.X2 = Me.PrintWidth
        Me.txtPageDetail.Left = Me.PrintWidth - Me.txtPageDetail.Width
        Me.lblTitle.Text = "Sugarcane Recommendation - " & m_localRecommendation.Recommendation.RecommendationName

        For Each reportParameter As Recommendation.ReportParameter In m_reportParameters.OrderedParameters
            If Not reportParameter.Selected Then Continue For
            Dim pageBreak As Boolean = reportParameter.PrintPageBreak
            With m_reportParameters
                If reportParameter Is .ReportParameter_ReportTitle Then addSubReport(pageBreak, New rptSugar_Title(m_localRecommendation, m_reportParameters, Me.PrintWidth))
                ' The credits are the sugarcane model's figures: its model is loaded as for the Recommendation section.
                If reportParameter Is .ReportParameter_SugarcaneCredits Then m_localRecommendation.localRecommendationEvaluationCollection.Item(0).Extra.loadEvaluationModel(Recommendation.EvalModels.SoilMate_Sugarcane)
                If reportParameter Is .ReportParameter_SugarcaneCredits Then addSubReport(pageBreak, New rptSugar_NutrientCredits(m_localRecommendation, m_reportParameters, Me.PrintWidth))
                If reportParameter Is .ReportParameter_AnalysisResults Then
                    For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                        addSubReport(pageBreak, New rptAnalysisResultsPTA(localRecommendationEvaluation, m_reportParameters, Me.PrintWidth))
                    Next
                End If
                ' The rates are the sugarcane model's figures: its model is loaded if no window has loaded it.
                If reportParameter Is .ReportParameter_Recommendation Then m_localRecommendation.localRecommendationEvaluationCollection.Item(0).Extra.loadEvaluationModel(Recommendation.EvalModels.SoilMate_Sugarcane)
                If reportParameter Is .ReportParameter_Recommendation Then addSubReport(pageBreak, New rptSugar_RecommendedRates(m_localRecommendation, m_reportParameters, Me.PrintWidth))
                If reportParameter Is .ReportParameter_Recommendation Then addSubReport(pageBreak, New rptSugar_ProductRecommendNutrients(m_localRecommendation, m_reportParameters, Me.PrintWidth))
                If reportParameter Is .ReportParameter_RecommendationComments Then addSubReport(pageBreak, New rptRecommendComments(m_localRecommendation, Me.PrintWidth))
                ' The blank sheet is the recommended rates table with its cycle headings and empty rate cells.
                If reportParameter Is .ReportParameter_SugarcaneBlankRecommendation Then addSubReport(pageBreak, New rptSugar_RecommendedRates(m_localRecommendation, m_reportParameters, Me.PrintWidth, True))
            End With
        Next

        addSubReport(False, New rptDisclaimer(Me.PrintWidth))

        m_report = 0
    End Sub

    Private Sub rptSugar_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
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
