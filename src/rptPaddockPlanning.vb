Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports

''' <summary>
''' The paddock plan of one farm: for each selected growing season, on its own page, a heading, the
''' fertiliser planning of the season and the plan comment typed for each of its paddocks.
''' Unbound report: ReportStart queues the rows, and each Detail row shows the next one in queue
''' order (a heading, a subreport or one paddock's plan comment), so the queue order is the printed
''' order.
''' </summary>
Partial Public Class rptPaddockPlanning

    Private m_subReportCollection As New List(Of ActiveReport3)
    Private m_pageBreakCollection As New List(Of Boolean)
    ''' <summary>
    ''' Per queued row: the heading, or the paddock name of a plan comment row; Nothing for a
    ''' subreport row.
    ''' </summary>
    Private m_captionCollection As New List(Of String)
    ''' <summary>
    ''' Per queued row: the plan comment (RTF) of a plan comment row, otherwise Nothing.
    ''' </summary>
    Private m_commentCollection As New List(Of String)
    ''' <summary>
    ''' 1-based index of the row being shown; 0 before the first FetchData.
    ''' </summary>
    Private m_report As Integer
    Private m_farmID As Integer
    ''' <summary>
    ''' Comma-separated SeasonYear IDs.
    ''' </summary>
    Private m_seasonYearIDs As String
    Private m_seasonYearCount As Integer
    Private m_dataUtil As New SoilMate.Data.DataUtil

    Public Sub New(ByVal FarmID As Integer, ByVal SeasonYearIDs As String, ByVal SeasonYearCount As Integer)
        MyBase.New()
        InitializeComponent()
        m_farmID = FarmID
        m_seasonYearIDs = SeasonYearIDs
        m_seasonYearCount = SeasonYearCount
    End Sub

    Private Sub addSubReport(ByVal pageBreak As Boolean, ByVal report As ActiveReport3)
        addRow(pageBreak, report, Nothing, Nothing)
    End Sub

    Private Sub addRow(ByVal pageBreak As Boolean, ByVal report As ActiveReport3, ByVal caption As String, ByVal comment As String)
        m_subReportCollection.Add(report)
        m_pageBreakCollection.Add(pageBreak)
        m_captionCollection.Add(caption)
        m_commentCollection.Add(comment)
    End Sub

    Private Sub rptPaddockPlanning_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim farm As New SoilMate.Data.Farm
        Dim season As SoilMate.Data.SeasonYear
        Dim parms(1) As SqlParameter
        Dim dtPlans As DataTable

        SetPrinterMargins(Me, -1)
        Me.subrptTemplate.Width = Me.PrintWidth
        Me.txtSeason.Width = Me.PrintWidth
        Me.txtPlanComment.Width = Me.PrintWidth - Me.txtPlanComment.Left
        Me.lineHoriz.X2 = Me.PrintWidth
        Me.txtPageDetail.Left = Me.PrintWidth - Me.txtPageDetail.Width
        Me.lblTitle.Text = "Farm - Paddock Plan"
        If farm.loadDetail(SoilMate.Data.EditModes.Edit, m_farmID) Then Me.lblTitle.Text &= ": " & farm.FarmName

        For Each seasonYearID As String In m_seasonYearIDs.Split(","c)
            If seasonYearID.Trim = "" Then Continue For
            season = New SoilMate.Data.SeasonYear
            season.loadDetail(SoilMate.Data.EditModes.Edit, CInt(seasonYearID))
            addRow(m_subReportCollection.Count > 0, Nothing, "Growing Season: " & season.SeasonYearName, Nothing)
            addSubReport(False, New rptFertilizerPlanning(CInt(seasonYearID), m_farmID, Me.PrintWidth))

            parms(0) = New SqlParameter("@SeasonYearID", CInt(seasonYearID))
            parms(1) = New SqlParameter("@FarmID", m_farmID)
            dtPlans = m_dataUtil.GetDataSP("sp_rpt_FarmPlanning_PaddockPlan", parms)
            If dtPlans Is Nothing Then
                MsgBox("Error executing sp_rpt_FarmPlanning_PaddockPlan - " & m_dataUtil.lastError)
                Continue For
            End If
            Dim first As Boolean = True
            For Each plan As DataRow In dtPlans.Rows
                ' The paddock window saves a plan for its selected season even when nothing was
                ' typed; a plan without text prints nothing.
                Me.txtPlanComment.RTF = Convert.ToString(plan.Item("Comment"))
                If Me.txtPlanComment.Text.Trim = "" Then Continue For
                If first Then addRow(False, Nothing, "Paddock Plans", Nothing)
                first = False
                addRow(False, Nothing, Convert.ToString(plan.Item("PaddockName")), Convert.ToString(plan.Item("Comment")))
            Next
        Next

        m_report = 0
    End Sub

    Private Sub rptPaddockPlanning_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        m_report += 1
        eArgs.EOF = m_report > m_subReportCollection.Count
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If m_report < 1 Or m_report > m_subReportCollection.Count Then Exit Sub
        Dim isPlan As Boolean = Not m_commentCollection(m_report - 1) Is Nothing

        Me.subrptTemplate.Report = m_subReportCollection(m_report - 1)
        Me.subrptTemplate.Visible = Not Me.subrptTemplate.Report Is Nothing
        ' A heading row has a caption and no comment; a plan comment row has both.
        Me.txtSeason.Visible = Me.subrptTemplate.Report Is Nothing And Not isPlan
        Me.txtSeason.Text = m_captionCollection(m_report - 1)
        Me.txtPlanPaddock.Visible = isPlan
        Me.txtPlanPaddock.Text = m_captionCollection(m_report - 1)
        Me.txtPlanComment.Visible = isPlan
        Me.txtPlanComment.RTF = If(isPlan, m_commentCollection(m_report - 1), "")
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
