Imports DataDynamics.ActiveReports

''' <summary>
''' The full recommendation report: the sections the report parameters select, then the
''' disclaimer.
''' Unbound report: ReportStart queues the subreports, and each Detail row shows the next one in
''' queue order, so the order of the addSubReport calls is the printed order.
''' </summary>
Partial Public Class rptRecommend

    ''' <summary>
    ''' This list and the page break list run in parallel: the entry at an index belongs to the
    ''' subreport at that index, and addSubReport appends to both together.
    ''' </summary>
    Private m_subReportCollection As New List(Of ActiveReport3)
    Private m_pageBreakCollection As New List(Of Boolean)
    ''' <summary>
    ''' 1-based index of the subreport being shown; 0 before the first FetchData.
    ''' </summary>
    Private m_report As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_isTissue As Boolean

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal isTissue As Boolean)
        MyBase.New()
        InitializeComponent()
        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_isTissue = isTissue
    End Sub

    Private Sub addSubReport(ByVal pageBreak As Boolean, ByVal report As ActiveReport3)
        m_subReportCollection.Add(report)
        m_pageBreakCollection.Add(pageBreak)
    End Sub

    Private Sub rptRecommend_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        SetPrinterMargins(Me, -1)
        Me.subrptTemplate.Width = Me.PrintWidth
        Me.lineHoriz.X2 = Me.PrintWidth
        Me.txtPageDetail.Left = Me.PrintWidth - Me.txtPageDetail.Width
        ' The title names the recommendation and is printed above every section.
        Me.lblTitle.Text = "Recommendation Report - " & m_localRecommendation.Recommendation.RecommendationName

        ' The N model sections print where the wizard ran the model, as the window links it only then.
        Dim ranNModel As Boolean = m_localRecommendation.localRecommendationSoilMate IsNot Nothing AndAlso m_localRecommendation.localRecommendationSoilMate.RunNModel.GetValueOrDefault
        ' Sections print in the order of OrderedParameters, and unselected parameters add nothing.
        ' A section's page break applies only to its first subreport; the follow-on subreports it
        ' adds use False and run on without a break.
        For Each reportParameter As Recommendation.ReportParameter In m_reportParameters.OrderedParameters
            If Not reportParameter.Selected Then Continue For
            Dim pageBreak As Boolean = reportParameter.PrintPageBreak
            With m_reportParameters
                ' Each parameter is tested against the known parameter objects by reference, and
                ' the tests are separate Ifs rather than ElseIf, so one parameter can only queue
                ' the sections whose object it is.
                If reportParameter Is .ReportParameter_SoilMateTitle Then
                    addSubReport(pageBreak, rptRecommend.soilMateTitle(m_localRecommendation, Me.PrintWidth))
                End If
                If reportParameter Is .ReportParameter_ReportTitle Then addSubReport(pageBreak, New rptCoverPage(m_localRecommendation, m_reportParameters, Me.PrintWidth))
                If reportParameter Is .ReportParameter_AnalysisResults Then
                    ' The paddock section opens the analysis results and takes the section's page
                    ' break; the results themselves follow it on the same page flow.
                    addSubReport(pageBreak, New rptPaddockSection(m_localRecommendation, m_reportParameters, False, Me.PrintWidth))
                    ' Plant tissue tests print the tissue results of each evaluation.
                    If m_isTissue Then
                        ' One tissue results subreport is queued per evaluation, in collection
                        ' order; with no evaluations only the paddock section is printed.
                        For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                            addSubReport(False, New rptAnalysisResultsPTA(localRecommendationEvaluation, m_reportParameters, Me.PrintWidth))
                        Next
                    Else
                        addSubReport(False, New rptAnalysisResults(m_localRecommendation, m_reportParameters, False, Me.PrintWidth))
                    End If
                End If
                If reportParameter Is .ReportParameter_EvaluationGraphical Then addSubReport(pageBreak, evaluationGraphical())
                If reportParameter Is .ReportParameter_EvaluationStatuses Then addSubReport(pageBreak, New rptNutrientStatus(m_localRecommendation, Me.PrintWidth))
                If reportParameter Is .ReportParameter_NutrientRequirements Then addSubReport(pageBreak, New rptNutrientReq(m_localRecommendation, m_reportParameters, Me.PrintWidth))
                If reportParameter Is .ReportParameter_Recommendation Then addSubReport(pageBreak, New rptProductAppTiming(m_localRecommendation, m_reportParameters, Me.PrintWidth))
                If reportParameter Is .ReportParameter_NutrientRatesPerTiming Then addSubReport(pageBreak, New rptProductAppTimingRates(m_localRecommendation, m_reportParameters, Me.PrintWidth))
                If reportParameter Is .ReportParameter_FertilizerUseAssumptions Then addSubReport(pageBreak, New rptNutrientRateAssum(m_localRecommendation, Me.PrintWidth))
                If reportParameter Is .ReportParameter_SoilAmendmentAssumptions Then
                    addSubReport(pageBreak, New rptSoilAmendAssum(m_localRecommendation, Me.PrintWidth))
                    ' The workings follow the amendment assumptions without a page break, and
                    ' nothing is added when addSoilAmendmentsWorkings finds no model.
                    addSoilAmendmentsWorkings()
                End If
                If reportParameter Is .ReportParameter_EconomicAssumptions Then addSubReport(pageBreak, New rptRecommendAssum(m_localRecommendation, Me.PrintWidth))
                If reportParameter Is .ReportParameter_RotationDetails Then addSubReport(pageBreak, New rptEvalRotation(m_localRecommendation, Me.PrintWidth))
                ' These sections are matched by lower-cased parameter name instead of by object.
                ' The two N model sections also need ranNModel, and they are given the print width
                ' rounded to an Integer.
                If reportParameter.Name.ToLower = "cotn" AndAlso ranNModel Then addSubReport(pageBreak, New rptNPlanNCotton2(m_localRecommendation.localRecommendationEvaluationCollection, CInt(Me.PrintWidth)))
                If reportParameter.Name.ToLower = "grainn" AndAlso ranNModel Then addSubReport(pageBreak, New rptNPlanNGrain2(m_localRecommendation.localRecommendationEvaluationCollection, CInt(Me.PrintWidth)))
                If reportParameter.Name.ToLower = "wabacregrain" Then addSubReport(pageBreak, New rptWABAcreGrain(m_localRecommendation, Me.PrintWidth))
                If reportParameter.Name.ToLower = "wabacrepasture" Then addSubReport(pageBreak, New rptWABAcrePasture(m_localRecommendation, Me.PrintWidth))
                If reportParameter.Name.ToLower = "wanpks" Then addSubReport(pageBreak, New rptGrainNPKS(m_localRecommendation, Me.PrintWidth))
                If reportParameter Is .ReportParameter_RecommendationComments Then addSubReport(pageBreak, New rptRecommendComments(m_localRecommendation, Me.PrintWidth))
            End With
        Next

        ' The disclaimer is queued after the loop, so it always prints last, even when no
        ' parameter was selected.
        addSubReport(False, New rptDisclaimer(Me.PrintWidth))

        ' The index restarts at 0 so that the first FetchData moves it to 1, the first queued
        ' subreport.
        m_report = 0
    End Sub

    Private Sub rptRecommend_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' Each call moves to the next subreport; with 3 queued, the first three calls give rows 1
        ' to 3 and the fourth sets EOF, ending the detail rows.
        m_report += 1
        eArgs.EOF = m_report > m_subReportCollection.Count
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' An index outside 1 to Count, as after EOF, leaves the detail section unchanged.
        If m_report < 1 Or m_report > m_subReportCollection.Count Then Exit Sub
        Me.subrptTemplate.Report = m_subReportCollection(m_report - 1)
        ' The Detail section is shared by every row, so NewPage must be set each time; without the
        ' None branch, one break would repeat on every later row.
        If m_pageBreakCollection(m_report - 1) Then
            Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.Before
        Else
            Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.None
        End If
    End Sub

    Private Sub PageHeader_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.BeforePrint
        ' The page number and page count come from the hidden number textboxes, which the page
        ' header fills before printing.
        Me.txtPageDetail.Text = "Page " & Me.txtPageNumber.Text & " of " & Me.txtPageCount.Text
    End Sub

    ''' <summary>
    ''' The graphical evaluation of the analytes that carry a graph range, as the Status button previews it.
    ''' </summary>
    Private Function evaluationGraphical() As ActiveReport3
        ' Both collections start as Nothing and are passed to initGraphicalCollections, which uses
        ' the tissue flag; the graphical report then receives them.
        Dim nutrientCollection As ArrayList = Nothing
        Dim soilHealthCollection As ArrayList = Nothing
        m_localRecommendation.initGraphicalCollections(nutrientCollection, soilHealthCollection, m_isTissue)
        Return New rptEvalGraphical(m_localRecommendation, m_reportParameters, nutrientCollection, soilHealthCollection, Me.PrintWidth)
    End Function

    ''' <summary>
    ''' The LimeMate or SodiCalc workings, whichever the soil amendments model of the first evaluation
    ''' chose; nothing when that model was not loaded.
    ''' </summary>
    Private Sub addSoilAmendmentsWorkings()
        ' This check is needed because the model is read from evaluation 0, which does not exist
        ' in an empty collection.
        If m_localRecommendation.localRecommendationEvaluationCollection.Count = 0 Then Exit Sub
        ' Only the first evaluation's model decides which workings print, although the whole
        ' collection is passed on to the subreport.
        Dim soilAmendments As EvaluationModel.EvaluationModelSMSoilAmendments = m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.EvaluationModelSMSoilAmendments
        If soilAmendments Is Nothing Then Exit Sub
        ' A model value other than LimeMate or SodiCalc queues nothing.
        Select Case soilAmendments.SoilAmendmentsModel
            Case EvaluationModel.EvaluationModelSMSoilAmendments.SoilAmendmentsModels.LimeMate
                addSubReport(False, New rptLimeMate(m_localRecommendation.localRecommendationEvaluationCollection, 1))
            Case EvaluationModel.EvaluationModelSMSoilAmendments.SoilAmendmentsModels.SodiCalc
                addSubReport(False, New rptSodiCalc(m_localRecommendation.localRecommendationEvaluationCollection, 1))
        End Select
    End Sub

    ''' <summary>
    ''' The title page with the first evaluation's trading name and farm, as rptHortiQuick passes them:
    ''' rptSoilMateTitle's shorter constructor finds them through a SoilMate sample, which a
    ''' recommendation made without a lab test does not have. The report containers share it.
    ''' </summary>
    Friend Shared Function soilMateTitle(ByVal localRecommendation As Recommendation.localRecommendation, ByVal printWidth As Single) As rptSoilMateTitle
        ' The organisation and farm are reached through a chain of loads that starts at the first
        ' evaluation: its management zone, then the zone's paddock, then the paddock's farm, then
        ' the farm's organisation.
        Dim zone As New Data.ManagementZone : zone.loadDetail(Data.EditModes.Edit, localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.ManagementZoneID)
        Dim paddock As New Data.Paddock : paddock.loadDetail(Data.EditModes.Edit, zone.PaddockID)
        Dim farm As New Data.Farm : farm.loadDetail(Data.EditModes.Edit, paddock.FarmID)
        Dim organisation As New Data.Organisation : organisation.loadDetail(Data.EditModes.Edit, farm.OrganisationID)
        Return New rptSoilMateTitle(localRecommendation, printWidth, organisation, farm)
    End Function
End Class
