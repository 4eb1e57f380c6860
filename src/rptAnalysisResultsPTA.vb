' Builds an ActiveReports report with one detail row per analyte of a recommendation evaluation
' that has a result, showing its result, status, sufficient range and comments. ReportStart calls
' getDataColelction, which makes a ReportLine for each analyte and fills its range data through
' GetDataAnalyteStatus. FetchData then hands out one ReportLine per call, using m_line as a cursor
' and m_reportLine as the current row. Detail_Format reads m_reportLine to colour the status box,
' so it depends on FetchData having just run.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Data.SqlClient

Public Class rptAnalysisResultsPTA
	Inherits ActiveReport3

#Region "Interface"

	''' <summary>
	''' The evaluation, parameters and width are only stored here; they are used once the report
	''' starts.
	''' </summary>
	Public Sub New(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
		MyBase.New()

		m_localRecommendationEvaluation = localRecommendationEvaluation
        m_reportParameters = reportParameters
		m_printWidth = PrintWidth

		InitializeComponent()
	End Sub

#End Region

#Region "Class Variables"
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
	Private m_printWidth As Single = 0
    ''' <summary>
    ''' Rebuilt in getDataColelction; m_line is the index of the next line FetchData will emit, and
    ''' m_reportLine is the line being printed, or Nothing past the end.
    ''' </summary>
    Private m_reportLineCollection As New ArrayList
    Private m_line As Integer = 0
    Private m_reportLine As ReportLine = Nothing
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' Set to True in FetchData and never reset to False; GetDataAnalyteStatus reads it.
    ''' </summary>
    Private _bEvalIsLabMatePlus As Boolean = False
#End Region

#Region "Class Methods"

    ''' <summary>
    ''' Holds one detail row's values, computed before printing so FetchData only formats them.
    ''' </summary>
    Private Class ReportLine

        Public analyteID As Long
        Public analyte As String
        Public analyteType As Data.AnalyteTypes
        Public reportDecimalPlaces As Integer
        Public reportDecimalPlacesFormat As String
        Public localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte

        ''' <summary>
        ''' Filled by GetDataAnalyteStatus; sufficentLower and sufficentUpper are meaningful only
        ''' when sufficentOK is True.
        ''' </summary>
        Public analyteRangeFound As Boolean = False
        Public analyteRating As Object = Nothing
        Public analyteStatus As String = ""
        Public analyteComments As String = ""
        Public sufficentOK As Boolean = False
        Public sufficentLower As Double
        Public sufficentUpper As Double

    End Class

#End Region

#Region "Report Methods"


    Private Sub rptAnalysisResultsPTA_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportStart

        ' The comments label and box stretch from their left edge to the new print width.
        Me.PrintWidth = m_printWidth
        label_Comments.Width = m_printWidth - label_Comments.Left
        text_Comments.Width = m_printWidth - text_Comments.Left

        ' The lines must be built and the cursor reset before the first FetchData call.
        getDataColelction()

        m_line = 0

    End Sub

    Private Sub rptAnalysisResultsPTA_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData

        ' Queried on every fetch: any matching row sets the flag. That means a row with enterprise
        ' 14, or any enterprise row for this evaluation when ShowLabMatePlus returns True.
        Dim l_SoilMateDB As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
        Dim l_evaluationEnterprise As Linq.EvaluationEnterprise
        l_evaluationEnterprise = (From x In l_SoilMateDB.EvaluationEnterprises _
           Where x.EvaluationID = m_localRecommendationEvaluation.EvaluationID And (x.EnterpriseID = 14 Or modMain.g_currentUserLicenceDetail.ShowLabMatePlus()) _
          Select x).FirstOrDefault
        If Not l_evaluationEnterprise Is Nothing Then
            _bEvalIsLabMatePlus = True
        End If
        m_reportLine = Nothing

        ' At the end m_reportLine stays Nothing, which makes Detail_Format do nothing.
        If (Not (m_line < m_reportLineCollection.Count)) Then
            eArgs.EOF = True
        Else

            m_reportLine = DirectCast(m_reportLineCollection.Item(m_line), ReportLine)
            eArgs.EOF = False

            Me.Nutrient.Value = m_reportLine.analyte

            ' The marker value 9999999 prints as an empty result, just like a blank one.
            If Data.DataUtil.isBlank(m_reportLine.localRecommendationEvaluationAnalyte.analyteResult) _
               Or m_reportLine.localRecommendationEvaluationAnalyte.analyteResult.ToString = "9999999" Then
                Me.Result.Value = ""
            Else
                ' With 2 report decimal places the format is "#,##0.00", so 1234.5 prints as
                ' "1,234.50".
                Me.Result.Value = Format(m_reportLine.localRecommendationEvaluationAnalyte.analyteResult, m_reportLine.reportDecimalPlacesFormat)
            End If

            Me.Status.Value = m_reportLine.analyteStatus

            ' The range shows only when GetDataAnalyteStatus found one, for example "10.00 -
            ' 25.00".
            If m_reportLine.sufficentOK Then
                Me.Range.Value = m_reportLine.sufficentLower.ToString(m_reportLine.reportDecimalPlacesFormat) _
                    + " - " + m_reportLine.sufficentUpper.ToString(m_reportLine.reportDecimalPlacesFormat)
            Else
                Me.Range.Value = ""
            End If

            'tidy up comments
            Dim l_repeat As Boolean = True
            l_repeat = True
            ' Repeats until one full pass removes nothing, because stripping a space can expose a
            ' line break before it. "Low\r\n " becomes "Low". The trimmed text is written back
            ' into the ReportLine.
            While (l_repeat)
                l_repeat = False
                For Each sTrim As String In New String() {vbCrLf, vbCr, vbLf, vbTab, " "}
                    While (m_reportLine.analyteComments.EndsWith(sTrim))
                        m_reportLine.analyteComments = m_reportLine.analyteComments.Substring(0, m_reportLine.analyteComments.Length - sTrim.Length)
                        l_repeat = True
                    End While
                Next
            End While

            Me.Comments.Value = m_reportLine.analyteComments

            m_line += 1

        End If

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format

        If m_reportLine Is Nothing Then
            Exit Sub
        End If

        ' With no rating the box is white; otherwise its colour comes from the rating.
        If Data.DataUtil.isBlank(m_reportLine.analyteRating) Then

            text_Status.BackColor = System.Drawing.Color.White

        Else

            text_Status.BackColor = Recommendation.AnalyteStatus.getColour(m_reportLine.analyteRating)

        End If

    End Sub

    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint

        ' Every detail control is cast to TextBox and stretched to the section height, so the
        ' boxes' backgrounds line up across a row.
        For Each a_textBox As TextBox In Detail.Controls
            a_textBox.Height = Detail.Height
        Next

    End Sub

#End Region

#Region "Class Methods"

    Private Sub getDataColelction()

        m_reportLineCollection = New ArrayList

        ' An analyte is skipped when the evaluation has no entry for its ID or its result is
        ' blank, so it gets no row.
        For Each l_recAnalyteRow As DataRow In m_localRecommendationEvaluation.localRecommendation.dtRecommendationAnalytes.Rows

            Dim analyteID As Long = l_recAnalyteRow.Item("AnalyteID")

            Dim l_analyte As Recommendation.localRecommendationEvaluationAnalyte = m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)
            If Not l_analyte Is Nothing Then
                If Not Data.DataUtil.isBlank(l_analyte.analyteResult) Then

                    Dim reportLine As New ReportLine

                    reportLine.analyteID = analyteID
                    reportLine.analyte = l_recAnalyteRow.Item("Description")
                    reportLine.analyteType = l_recAnalyteRow.Item("AnalyteTypeID")
                    reportLine.reportDecimalPlaces = l_recAnalyteRow.Item("ReportDecimalPlaces")
                    ' The format is "#,##0" for zero places, and one "0" is added per place, so 3
                    ' places gives "#,##0.000".
                    reportLine.reportDecimalPlacesFormat = "#,##0"
                    If reportLine.reportDecimalPlaces > 0 Then
                        reportLine.reportDecimalPlacesFormat += "." + StrDup(reportLine.reportDecimalPlaces, "0")
                    End If
                    reportLine.localRecommendationEvaluationAnalyte = l_analyte

                    GetDataAnalyteStatus(reportLine)

                    m_reportLineCollection.Add(reportLine)

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Loads the range rows for this evaluation and analyte from the stored procedure. If that
    ''' returns Nothing at any point, it exits and leaves the line's defaults, so the row prints
    ''' with no status or range.
    ''' </summary>
    Private Sub GetDataAnalyteStatus(ByVal ReportLine As ReportLine)

        Dim l_SoilMateDB As New Linq.SoilMate_LinqDataContext(g_connectionString)

        Dim l_proc As String = "sp_EvaluationAnalyteRangeAnalyteStatus_Select"
        ' The caller has already skipped blank results, so this conversion sees a value.
        Dim l_result As Double = ReportLine.localRecommendationEvaluationAnalyte.analyteResult
        Dim t_sqlParameters() As SqlParameter
        ReDim t_sqlParameters(1)
        t_sqlParameters(0) = New SqlParameter("@EvaluationID", m_localRecommendationEvaluation.EvaluationID)
        t_sqlParameters(1) = New SqlParameter("@AnalyteID", ReportLine.analyteID)
        Dim rangeDataTable As DataTable
        rangeDataTable = m_dataUtil.GetDataSP(l_proc, t_sqlParameters)
        If (rangeDataTable Is Nothing) Then
            Exit Sub
        End If

        ' With no rows, it looks up the analyte that has this analyte as its GroupAnalyteID and
        ' queries again under that ID. A failed lookup counts as no substitute.
        If (rangeDataTable.Rows.Count = 0) Then
            Dim iAnalyteSubstituteID As Object = Nothing
            Try
                iAnalyteSubstituteID = m_dataUtil.GetDBField("vw_AnalyteGroupAnalyte", "AnalyteID", "GroupAnalyteID", ReportLine.analyteID)
            Catch ex As Exception
                iAnalyteSubstituteID = Nothing
            End Try
            ' The replaced parameter is also read by the LINQ query below, so the range match uses
            ' the substitute ID too.
            If (Not Data.DataUtil.isBlank(iAnalyteSubstituteID)) Then
                'not found reset analyteid parameters
                t_sqlParameters(1) = New SqlParameter("@AnalyteID", iAnalyteSubstituteID)
                rangeDataTable = m_dataUtil.GetDataSP(l_proc, t_sqlParameters)
                If (rangeDataTable Is Nothing) Then
                    Exit Sub
                End If
            End If
        End If

        ' These track the rows whose EvaluationAnalyteRanges entry has GraphRangeID 3. bgotRpt
        ' turns True only when a later such row widens the bounds set by the first one. For
        ' example, 5-10 followed by 2-8 gives a span of 2-10.
        Dim bgotRpt As Boolean = False
        Dim minLele, maxLevl As Nullable(Of Double)
        For Each l_row As DataRow In rangeDataTable.Rows

            Dim l_lowerLevel As Double = l_row("LowerLevel")
            Dim l_upperevel As Double = l_row("UpperLevel")

            ' Matches the range row by analyte, evaluation and exact lower and upper bounds,
            ' taking the first match.
            Dim l_evaluationAnalyteRangeAnalyteStatus = (From x In l_SoilMateDB.EvaluationAnalyteRanges _
            Where x.AnalyteID = CInt(t_sqlParameters(1).Value) And x.EvaluationID = CInt(t_sqlParameters(0).Value) _
            And x.LowerLevel = l_lowerLevel And x.UpperLevel = l_upperevel _
            Select New With {.AnalyteStatusID = x.AnalyteStatusID, .GraphRangeID = x.GraphRangeID}).FirstOrDefault()
            If Not l_evaluationAnalyteRangeAnalyteStatus Is Nothing Then
                If (l_evaluationAnalyteRangeAnalyteStatus.GraphRangeID = 3) Then
                    If Not minLele.HasValue Then minLele = l_row("LowerLevel")
                    If Not maxLevl.HasValue Then maxLevl = l_row("UpperLevel")
                    If l_row("LowerLevel") < minLele Then minLele = l_row("LowerLevel") : bgotRpt = True
                    If l_row("UpperLevel") > maxLevl Then maxLevl = l_row("UpperLevel") : bgotRpt = True
                End If
            End If

            ' Rows rated 0 are merged into the sufficient range by min and max, so 10-20 and 20-30
            ' give 10-30. This is skipped when the result is 9999999.
            If (Not Data.DataUtil.isBlank(l_row("Rating"))) Then
                If (l_row("Rating") = 0) Then
                    ' If IN SUFFICENT RANGE
                    If Not l_result = 9999999 Then
                        If ReportLine.sufficentOK Then
                            ReportLine.sufficentLower = Math.Min(l_lowerLevel, ReportLine.sufficentLower)
                            ReportLine.sufficentUpper = Math.Max(l_upperevel, ReportLine.sufficentUpper)

                        Else
                            ReportLine.sufficentOK = True
                            ReportLine.sufficentLower = l_lowerLevel
                            ReportLine.sufficentUpper = l_upperevel
                        End If
                    End If
                End If
            Else
                ' An unrated "Rpt" row replaces the sufficient range with its own bounds instead
                ' of merging, so the last such row wins.
                If _bEvalIsLabMatePlus Then
                    If l_row("AnalyteStatus") = "Rpt" Then
                        ReportLine.sufficentOK = True
                        ReportLine.sufficentLower = l_lowerLevel
                        ReportLine.sufficentUpper = l_upperevel
                    End If
                End If
            End If

            ' The first row whose inclusive bounds hold the result supplies the rating, status and
            ' comments; later overlapping rows are ignored.
            If Not ReportLine.analyteRangeFound Then
                If (l_result >= l_lowerLevel) And (l_result <= l_upperevel) Then
                    ReportLine.analyteRangeFound = True
                    ReportLine.analyteRating = l_row("Rating")
                    ReportLine.analyteStatus = l_row("AnalyteStatus")
                    ReportLine.analyteComments = l_row("Comments")
                End If
            End If

        Next

        ' A widened GraphRangeID 3 span overrides any sufficient range set in the loop.
        If bgotRpt Then
            If minLele.HasValue Then
                ReportLine.sufficentOK = True
                ReportLine.sufficentLower = minLele.Value
                ReportLine.sufficentUpper = maxLevl.Value
            End If
        End If
    End Sub

#End Region

End Class
