Imports DataDynamics.ActiveReports

''' <summary>
''' The optional horticulture sections: economic, fertiliser-use and soil amendment assumptions,
''' each only when its report parameter is selected.
''' Unbound report: ReportStart queues the subreports, and each Detail row shows the next one in
''' queue order, so the order of the addSubReport calls is the printed order.
''' </summary>
Partial Public Class rptHortiOptionals

    Private m_subReportCollection As New List(Of ActiveReport3)
    Private m_pageBreakCollection As New List(Of Boolean)
    ''' <summary>
    ''' 1-based index of the subreport being shown; 0 before the first FetchData.
    ''' </summary>
    Private m_report As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_reportParameters As Recommendation.ReportParameters

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        MyBase.New()
        InitializeComponent()
        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        Me.PrintWidth = PrintWidth
    End Sub

    Private Sub addSubReport(ByVal pageBreak As Boolean, ByVal report As ActiveReport3)
        m_subReportCollection.Add(report)
        m_pageBreakCollection.Add(pageBreak)
    End Sub

    Private Sub rptHortiOptionals_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.subrptTemplate.Width = Me.PrintWidth
        Me.lineHoriz.X2 = Me.PrintWidth
        Me.txtPageDetail.Left = Me.PrintWidth - Me.txtPageDetail.Width
        Me.lblTitle.Text = ""

        ' The Quick report's parameters hold none of these sections (they are Nothing there).
        With m_reportParameters
            If .ReportParameter_EconomicAssumptions IsNot Nothing AndAlso .ReportParameter_EconomicAssumptions.Selected Then addSubReport(False, New rptRecommendAssum(m_localRecommendation, Me.PrintWidth))
            If .ReportParameter_FertilizerUseAssumptions IsNot Nothing AndAlso .ReportParameter_FertilizerUseAssumptions.Selected Then addSubReport(False, New rptNutrientRateAssum(m_localRecommendation, Me.PrintWidth))
            If .ReportParameter_SoilAmendmentAssumptions IsNot Nothing AndAlso .ReportParameter_SoilAmendmentAssumptions.Selected Then addSubReport(False, New rptSoilAmendAssum(m_localRecommendation, Me.PrintWidth))
        End With

        m_report = 0
    End Sub

    Private Sub rptHortiOptionals_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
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
