' Renders an ActiveReports subreport with one row per entry in the supplied line list: the analyte
' name, a paddock section or sample depth, optional formatted results, and a coloured bar drawn
' across five labelled graph-range columns. ReportStart lays out the fixed controls and adds the
' column headers and divider lines, and DataInitialize declares the unbound fields. FetchData then
' walks the list using m_line and fills those fields. Detail_Format sizes the bar from
' m_graphicalReportLine, the row FetchData loaded last, so the two handlers depend on running in
' that order for each row.
Imports soilmate.Data
Imports DataDynamics.ActiveReports

Public Class rptEvalGraphicalNutrient

    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Prefix for the generated column names: with indices 1 to 5 it yields GraphRange1 to
    ''' GraphRange5, and AddField prepends "lbl" or "lin" to these.
    ''' </summary>
    Const m_fieldName As String = "GraphRange"
    Dim m_localRecommendation As Recommendation.localRecommendation = Nothing
    Dim m_reportParameters As Recommendation.ReportParameters
    Dim m_printWidth As Single = 0.0
    Dim m_showResult As Boolean
    Dim m_graphicalReportLine As GraphicalReportLine
    Dim m_reportLineCollection As ArrayList
    ''' <summary>
    ''' Index of the next entry FetchData reads from m_reportLineCollection. ReportStart resets it
    ''' to 0 and each fetched row advances it by one.
    ''' </summary>
    Private m_line As Integer
    ''' <summary>
    ''' Width of the whole five-column range area, set in ReportStart and reused by Detail_Format as
    ''' the full-scale bar width.
    ''' </summary>
    Private m_resultWidth As Double
    Private m_dataUtil As DataUtil = New DataUtil()

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, _
                    ByVal reportLineCollection As ArrayList, _
                    ByVal reportParameters As Recommendation.ReportParameters, _
                    ByVal parentPrintWidth As Single, _
                    ByVal showResult As Boolean)
        MyBase.New()

        m_localRecommendation = localRecommendation
        m_reportLineCollection = reportLineCollection
        m_reportParameters = reportParameters
        m_printWidth = parentPrintWidth
        m_showResult = showResult

        'This call is required by the Active Report designer.
        InitializeComponent()
    End Sub

    Private Sub rptEvalGraphicalNutrient_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PrintWidth = m_printWidth

        '
        ' Sets the the position and width of the flexible header and line
        '
        Me.m_line = 0

        Me.txtPaddockSection.Border.RightStyle = BorderLineStyle.Solid
        Me.text_Analyte.Top = 0.0
        ' Stretches the analyte text from its left edge to the right edge of the parent-supplied
        ' print width.
        Me.text_Analyte.Width = m_printWidth - Me.text_Analyte.Left

        Me.txtPaddockSection.Top = 0.0
        ' The bar is half the row height and placed a quarter-height down, which centres it; e.g.
        ' a row height of 0.25 gives a bar 0.125 high at Top 0.0625.
        Me.txtResult.Height = Me.txtPaddockSection.Height / 2
        Me.txtResult.Top = Me.txtResult.Height / 2


        ' Detail.Height must be set before SetUpHeaderAndDetailFields runs, because AddField
        ' copies it into each divider line's Y2.
        Me.Detail.Height = Me.txtPaddockSection.Height

        Me.ReportHeader.Height = Me.txtPaddockSection.Height * 1.25


        ' The range area runs from the bar's left edge to the print width, minus a small right
        ' margin.
        m_resultWidth = Me.PrintWidth - Me.txtResult.Left - 0.06944445F

        ' Splits the range area into five equal columns, e.g. a range width of 5.0 gives columns
        ' 1.0 wide starting at txtResult.Left.
        Call SetUpHeaderAndDetailFields(m_resultWidth / 5, Me.txtResult.Left)

    End Sub

    Private Sub rptEvalGraphicalNutrient_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        m_reportLineCollection = Nothing
        m_localRecommendation = Nothing
        m_reportParameters = Nothing
    End Sub

    ''' <summary>
    ''' These names must match the ones FetchData assigns, since the report is fed unbound values
    ''' through Me.Fields.
    ''' </summary>
    Private Sub rptEvalGraphicalNutrient_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        Me.Fields.Add("AnalyteID")
        Me.Fields.Add("Analyte")
        Me.Fields.Add("AnalyteAssoc")
        Me.Fields.Add("PaddockSection")
        Me.Fields.Add("Result")
        Me.Fields.Add("ResultValue")
        Me.Fields.Add("ResultValueAssoc")

    End Sub

    ''' <summary>
    ''' Chooses which depth a row shows: 0 takes the primary sample depth, and k above 0 takes
    ''' associated sample k-1. ReportStart does not reset it.
    ''' </summary>
    Dim _index As Integer = 0

    Private Sub rptEvalGraphicalNutrient_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData

        ' Once every entry has been consumed, EOF ends the detail rows; with an empty list no rows
        ' print at all.
        If m_line >= m_reportLineCollection.Count Then
            eArgs.EOF = True
        Else
            Dim nutrientFound As Boolean = False
            Dim sReportItem As String

            eArgs.EOF = False

            m_graphicalReportLine = m_reportLineCollection.Item(m_line)

            Me.Fields("AnalyteID").Value = m_graphicalReportLine.enterpriseAnalyte.AnalyteID
            Me.Fields("Analyte").Value = m_graphicalReportLine.enterpriseAnalyte.GraphDescription
            Me.Fields("AnalyteAssoc").Value = ""

            ' When this licence flag is set, the line's own PaddockSection text is used; otherwise
            ' the depth range is cycled using _index.
            If g_currentUserLicenceDetail.ShowRALTEVIA = True Then
                Me.Fields("PaddockSection").Value = m_graphicalReportLine.PaddockSection
            Else
                If _index = 0 Then

                    Me.Fields("PaddockSection").Value = m_localRecommendation.localRecommendationSoilMate.SampleDepthFrom & " - " & m_localRecommendation.localRecommendationSoilMate.SampleDepthTo

                Else
                    Me.Fields("PaddockSection").Value = m_localRecommendation.localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection(_index - 1).SampleDepthFrom & " - " & m_localRecommendation.localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection(_index - 1).SampleDepthTo
                End If

                _index += 1

                ' Wraps after the last associated sample; with two associated samples, rows show
                ' primary, assoc 1, assoc 2, primary, and so on.
                If _index > m_localRecommendation.localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count Then _index = 0
            End If


            ' Result fields are cleared on every row so that values from the previous row never
            ' carry over.
            Me.Fields("Result").Value = ""
            Me.Fields("ResultValue").Value = ""
            Me.Fields("ResultValueAssoc").Value = ""

            If m_showResult Then
                Dim localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte
                localRecommendationEvaluationAnalyte = m_graphicalReportLine.localRecommendationEvaluationAnalyte

                ' Appending "" turns a Nothing result into an empty string, so a missing result
                ' leaves the field blank.
                If Not localRecommendationEvaluationAnalyte Is Nothing AndAlso localRecommendationEvaluationAnalyte.analyteResult & "" <> "" Then

                    ' Builds the number format from the analyte's decimal places; e.g. 2 places
                    ' gives "#,##0.00", so 1234.5 prints as "1,234.50" followed by the unit.
                    sReportItem = "#,##0"
                    If m_graphicalReportLine.enterpriseAnalyte.ReportDecimalPlaces > 0 Then sReportItem = sReportItem & "." & StrDup(m_graphicalReportLine.enterpriseAnalyte.ReportDecimalPlaces, "0")
                    ' A result whose text equals 9999999's string form is shown as "-" instead of
                    ' a number.
                    If localRecommendationEvaluationAnalyte.analyteResult & "" = 9999999.0R.ToString Then
                        Me.Fields("ResultValue").Value = "-"
                    Else
                        Me.Fields("ResultValue").Value = Format(localRecommendationEvaluationAnalyte.analyteResult, sReportItem) & m_graphicalReportLine.enterpriseAnalyte.AnalyteUnit
                    End If
                End If

                '
                ' If CombinedReport = True Then display associated analyte results
                '
                If m_reportParameters.ReportParameter_EvaluationGraphicalCombined.Selected And m_graphicalReportLine.enterpriseAnalyte.ShowAssociatedAnalyte Then

                    ' Associated values appear only when the combined graphical report is selected
                    ' and the analyte allows it. They use their own decimal places and unit, but
                    ' follow the same blank and "-" rules as the main result.
                    Me.Fields("AnalyteAssoc").Value = m_graphicalReportLine.enterpriseAnalyte.AssociatedGraphDescription & ""

                    localRecommendationEvaluationAnalyte = m_graphicalReportLine.localRecommendationEvaluationAnalyteAssociated
                    If Not localRecommendationEvaluationAnalyte Is Nothing AndAlso localRecommendationEvaluationAnalyte.analyteResult & "" <> "" Then
                        sReportItem = "#,##0"
                        If m_graphicalReportLine.enterpriseAnalyte.ReportDecimalPlacesAssociated > 0 Then sReportItem = sReportItem & "." & StrDup(m_graphicalReportLine.enterpriseAnalyte.ReportDecimalPlacesAssociated, "0")
                        If localRecommendationEvaluationAnalyte.analyteResult & "" = 9999999.0R.ToString Then
                            Me.Fields("ResultValueAssoc").Value = "-"
                        Else
                            Me.Fields("ResultValueAssoc").Value = Format(localRecommendationEvaluationAnalyte.analyteResult, sReportItem) & m_graphicalReportLine.enterpriseAnalyte.AnalyteUnitAssociated
                        End If

                    End If
                End If
            End If

            m_line += 1
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Nothing is drawn until FetchData has loaded a row.
        If m_graphicalReportLine Is Nothing Then
            Exit Sub
        End If

        Dim localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte = m_graphicalReportLine.localRecommendationEvaluationAnalyte

        ' If there is no evaluation, or the adjusted range ID is 0, the bar is hidden and
        ' collapsed to zero width.
        If localRecommendationEvaluationAnalyte Is Nothing OrElse localRecommendationEvaluationAnalyte.adjustedGraphRangeID = 0 Then
            Me.txtResult.Visible = False
            Me.txtResult.Width = 0.0
        Else
            Me.txtResult.Visible = True
            Me.txtResult.BackColor = localRecommendationEvaluationAnalyte.adjustedAnalyteStatusColour
            ' The bar scales so that a status of 50 fills all five columns, i.e. 10 status units
            ' per column; e.g. a status of 25 on a 5.0 range width gives a bar 2.5 wide.
            Me.txtResult.Width = (m_resultWidth * localRecommendationEvaluationAnalyte.adjustedAnalyteStatus) / 50
        End If
        Me.GroupHeader1.Visible = True
    End Sub

    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, _
                                           ByVal _pLeft As Double)
        Dim _nutrient As String
        Dim nutrientIdx As Integer
        ' Always builds exactly five columns, fetching each one's heading text from getGraphRange
        ' using indices 1 to 5.
        For nutrientIdx = 1 To 5
            _nutrient = m_localRecommendation.EnterpriseAnalyteCollection.getGraphRange(nutrientIdx).NutrientDescription
            Call AddField(m_fieldName & nutrientIdx, _nutrient, _pWidth, _pLeft)
            ' Each column starts just after the previous one, leaving a tiny gap between them.
            _pLeft = _pLeft + _pWidth + 0.0006944444612599909
        Next
    End Sub

    ''' <summary>
    ''' Adds a bold, bottom-aligned header label to ReportHeader and a vertical divider line to
    ''' Detail, both tied to one column's left edge and width.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim objFieldHeaderLbl As DataDynamics.ActiveReports.Label
        Dim objFieldDetailLine As DataDynamics.ActiveReports.Line

        objFieldHeaderLbl = New DataDynamics.ActiveReports.Label
        Me.ReportHeader.Controls.Add(objFieldHeaderLbl)

        With objFieldHeaderLbl
            .Name = "lbl" + sFieldName
            .Text = sFieldDscr
            .Top = 0.0
            .Left = _pLeft
            .Height = txtPaddockSection.Height
            .Width = _pWidth
            .Alignment = TextAlignment.Center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
            .MultiLine = False
            .Font = New Drawing.Font(txtPaddockSection.Font, Drawing.FontStyle.Bold)
        End With
        objFieldHeaderLbl = Nothing

        objFieldDetailLine = New DataDynamics.ActiveReports.Line
        Me.Detail.Controls.Add(objFieldDetailLine)

        With objFieldDetailLine
            .Name = "lin" + sFieldName
            ' The divider sits on the column's right edge and runs the full detail height, marking
            ' the boundary between adjacent ranges.
            .X1 = _pLeft + _pWidth
            .X2 = .X1
            .Y1 = 0.0
            .Y2 = Me.Detail.Height
        End With
        objFieldDetailLine = Nothing

    End Sub


End Class
