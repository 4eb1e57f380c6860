''' <summary>
''' Builds a landscape evaluation report by filling a list of sub-reports in ReportStart according
''' to the _show_ flags, then letting FetchData hand out one record per list entry. Detail_Format
''' places the current entry into the single template sub-report control, so the detail section
''' prints once per collected sub-report, in the order they were added. The counter lReport links
''' FetchData and Detail_Format. ReportStart must reset it to 0 before data is fetched.
''' </summary>
Public Class rptEval
    Private Sub rptEval_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        SetPrinterMargins(Me, -1)
        Me.subrptCoverPage.Width = Me.PrintWidth
        Me.subrptCoverPage.Report = New rptCoverPage(_localRecommendation, m_reportParameters, Me.PrintWidth)
        Me.subrptPageHeader.Report = New rptPageHeader("Evaluation Report", _localRecommendation, Me.PrintWidth)

		Me.txtReportDate.Text = Format(Now, "dd MMM yyyy")

        Me.subrptTemplate.Width = Me.PrintWidth

		_labTestCt = _localRecommendation.localRecommendationEvaluationCollection.Count
		'On Eval_SI
		If _show_Eval_SI Then
			Dim subrpt As rptPaddockSection
			subrpt = New rptPaddockSection(_localRecommendation, m_reportParameters, False, Me.PrintWidth)
			Me.colSubReport.Add(subrpt)
			subrpt = Nothing

			Dim subrptAnalysisResults As rptAnalysisResults = New rptAnalysisResults(_localRecommendation, m_reportParameters, False, Me.PrintWidth)
			Me.colSubReport.Add(subrptAnalysisResults)
			subrptAnalysisResults = Nothing
		End If

		'On Eval_SI_SE
		If _show_Eval_SI_SE Then
			Dim subrpt As rptNutrientStatus

			subrpt = New rptNutrientStatus(_localRecommendation, Me.PrintWidth)
			Me.colSubReport.Add(subrpt, Nothing)
			subrpt = Nothing
		End If

		'On eval_SI_SE_C
		Dim rtf As New DataDynamics.ActiveReports.RichTextBox
		rtf.RTF = _localRecommendation.Recommendation.EvaluationComments
		Dim strTestString As String = Trim(rtf.Text)
		If _show_Eval_SI_SE_C And strTestString <> "" And strTestString <> vbCr Then
			Dim subrpt As rptEvalComments

			subrpt = New rptEvalComments(_localRecommendation.Recommendation, Me.PrintWidth)
			Me.colSubReport.Add(subrpt, Nothing)
			subrpt = Nothing
		End If

		If _show_Eval_SI_SE_D Then 'On eval_SI_SE_D
			Dim subrpt As rptEvalDescChart
			subrpt = New rptEvalDescChart(_localRecommendation, Me.PrintWidth)
			Me.colSubReport.Add(subrpt)
			subrpt = Nothing
		End If

		If _show_Eval_NR Then 'On eval_NR
			Dim subrpt As rptNutrientReq
			subrpt = New rptNutrientReq(_localRecommendation, m_reportParameters, Me.PrintWidth)
			Me.colSubReport.Add(subrpt)
			subrpt = Nothing
		End If

		If _show_Eval_NR_A Then 'On eval_NR_A
			Dim subrpt As rptNutrientRateAssum
			subrpt = New rptNutrientRateAssum(_localRecommendation, Me.PrintWidth)
			Me.colSubReport.Add(subrpt)
			subrpt = Nothing
		End If


        If _show_Eval_NR_SA_LG_A Then 'On eval_NR_SA_LG_A
            Dim subrpt As rptSoilAmendAssum
            subrpt = New rptSoilAmendAssum(_localRecommendation, Me.PrintWidth)
            Me.colSubReport.Add(subrpt)
            subrpt = Nothing
        End If

		If _show_Eval_NR_R Then 'On eval_NR_R
			Dim subrpt As rptEvalRotation

			subrpt = New rptEvalRotation(_localRecommendation, Me.PrintWidth)
			Me.colSubReport.Add(subrpt)
			subrpt = Nothing
		End If

        ' Starts at 0 because FetchData increments before each detail pass, so the first index
        ' used is 1, which suits the 1-based Collection that Add(item, key) implies.
        lReport = 0
    End Sub
    Private Sub rptEval_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        Me.subrptTemplate = Nothing
        Me.colSubReport = Nothing
        _localRecommendation = Nothing
	End Sub
    Private Sub rptEval_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' Increment the record count.
        lReport += 1

        ' With three sub-reports, successive calls give lReport 1, 2 and 3 with EOF False, then 4
        ' with EOF True, so the detail section formats three times.
        If lReport > Me.colSubReport.Count Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Guards against indexing past the end of the collection once the counter has gone beyond
        ' Count.
        If lReport > Me.colSubReport.Count Then Exit Sub

        Dim subReport = Me.colSubReport(lReport)

        ' The same template control is reused, and each pass swaps in the next sub-report.
        Me.subrptTemplate.Report = subReport

        subReport = Nothing

    End Sub
End Class
