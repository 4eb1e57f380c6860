Imports DataDynamics.ActiveReports

''' <summary>
''' The fertiliser summary of one farm and growing season: product volumes and timing comments.
''' Unbound report: ReportStart queues the subreports, and each Detail row shows the next one in
''' queue order, so the order of the addSubReport calls is the printed order.
''' </summary>
Partial Public Class rptFertilizerSummary

    Private m_subReportCollection As New List(Of ActiveReport3)
    Private m_pageBreakCollection As New List(Of Boolean)
    ''' <summary>
    ''' 1-based index of the subreport being shown; 0 before the first FetchData.
    ''' </summary>
    Private m_report As Integer
    Private m_farmID As Integer
    Private m_seasonYearID As Integer

    Public Sub New(ByVal FarmID As Integer, ByVal SeasonYearID As Integer)
        MyBase.New()
        InitializeComponent()
        m_farmID = FarmID
        m_seasonYearID = SeasonYearID
    End Sub

    Private Sub addSubReport(ByVal pageBreak As Boolean, ByVal report As ActiveReport3)
        m_subReportCollection.Add(report)
        m_pageBreakCollection.Add(pageBreak)
    End Sub

    Private Sub rptFertilizerSummary_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        SetPrinterMargins(Me, -1)
        Me.subrptTemplate.Width = Me.PrintWidth
        Me.lineHoriz.X2 = Me.PrintWidth
        Me.txtPageDetail.Left = Me.PrintWidth - Me.txtPageDetail.Width
        Me.lblTitle.Text = "Fertiliser Summary"
        Dim farm As New SoilMate.Data.Farm
        Dim season As New SoilMate.Data.SeasonYear
        If farm.loadDetail(SoilMate.Data.EditModes.Edit, m_farmID) Then Me.lblTitle.Text &= ": " & farm.FarmName
        If season.loadDetail(SoilMate.Data.EditModes.Edit, m_seasonYearID) Then Me.lblTitle.Text &= " - " & season.SeasonYearName

        addSubReport(False, New rptProductVolumes(m_seasonYearID, m_farmID, Me.PrintWidth))
        addSubReport(False, New rptTimingComments(m_seasonYearID, m_farmID, Me.PrintWidth))

        m_report = 0
    End Sub

    Private Sub rptFertilizerSummary_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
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
