''' <summary>
''' Renders one column of nutrient evaluation lines as an unbound report, drawing a coloured bar
''' across five labelled graph-range columns for each line. ReportStart sizes the rows and builds
''' the five header labels and divider lines, while DataInitialize declares the fields. FetchData
''' then walks the supplied list one line per record and fills those fields, optionally with
''' formatted result text. Detail_Format reads the current line back through a field's Tag and sizes
''' the bar from the evaluation status. m_line is the shared cursor between these events and is
''' reset in ReportStart.
''' </summary>
Public Class rptEvalGraphicalShortNutrient

#Region "Declarations"
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_printWidth As Single = 0
    Private m_showResult As Boolean
    ''' <summary>
    ''' Prefix for the names of the generated header labels and divider lines, which get numbers 1
    ''' to 5 appended.
    ''' </summary>
    Private Const m_fieldName As String = "GraphRange"
    Private m_reportLineCollection As ArrayList

    ''' <summary>
    ''' Index of the next line FetchData will read; it must start at 0 on each run.
    ''' </summary>
    Private m_line As Integer
    Private m_lastAnalyte As Long
    ''' <summary>
    ''' Width from the left edge of the result bar to the right edge of the report; both the bar and
    ''' the five range columns are scaled from it.
    ''' </summary>
    Private m_resultWidth As Single
    Private m_dataUtil As New Data.DataUtil

#End Region

#Region "Constructors"

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation _
        , ByVal reportLineCollection As ArrayList _
        , ByVal reportParameters As Recommendation.ReportParameters _
        , ByVal PrintWidth As Single _
        , ByVal showResult As Boolean)

        MyBase.New()

        m_localRecommendation = localRecommendation
        m_reportLineCollection = reportLineCollection
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        m_showResult = showResult

        InitializeComponent()

    End Sub
#End Region

#Region "Detail Events"
    Private Sub rptEvalGraphicalShortNutrient_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.ReportStart

        MyBase.PrintWidth = m_printWidth

        m_line = 0
        m_lastAnalyte = -1

        txtAnalyte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        ' The bar is half the row height and starts a quarter of the way down, so it sits
        ' vertically centred in the detail row.
        txtResult.Height = txtAnalyte.Height / 2
        txtResult.Top = txtResult.Height / 2
        Detail.Height = txtAnalyte.Height
        ' The header is a quarter taller than a row, and its labels are one row high and
        ' bottom-aligned.
        ReportHeader.Height = txtAnalyte.Height * 1.25


        m_resultWidth = MyBase.PrintWidth - txtResult.Left

        ' Each of the five range columns gets a fifth of the result width less a small fixed
        ' amount, laid out left to right from where the bar starts.
        SetUpHeaderAndDetailFields(m_resultWidth / 5 - 0.0013888889F, txtResult.Left)

    End Sub


    Private Sub rptEvalGraphicalShortNutrient_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.ReportEnd

        m_reportLineCollection = Nothing

        m_localRecommendation = Nothing
        m_reportParameters = Nothing

    End Sub

    Private Sub rptEvalGraphicalShortNutrient_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) _
             Handles MyBase.DataInitialize

        Me.Fields.Add("AnalyteID")
        Me.Fields.Add("Analyte")
        Me.Fields.Add("PaddockSection")
        Me.Fields.Add("Result")
        Me.Fields.Add("ResultValue")

    End Sub

    Private Sub rptEvalGraphicalShortNutrient_FetchData(ByVal sender As System.Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) _
             Handles MyBase.FetchData

        ' Once the cursor passes the last line, EOF ends the data; an empty list therefore
        ' produces no detail rows.
        If m_line >= m_reportLineCollection.Count Then
            eArgs.EOF = True
            Return
        Else
            eArgs.EOF = False
        End If
        Dim reportLine As GraphicalReportLine _
            = DirectCast(m_reportLineCollection(m_line), GraphicalReportLine)


        Me.Fields("AnalyteID").Value = reportLine.enterpriseAnalyte.AnalyteID
        Me.Fields("Analyte").Value = reportLine.enterpriseAnalyte.GraphDescription
        ' The line object rides along in the Tag so that Detail_Format can reach its evaluation
        ' for the row being formatted.
        Me.Fields("Analyte").Tag = reportLine
        Me.Fields("PaddockSection").Value = reportLine.PaddockSection

        ' Both result fields are cleared first so that no text carries over from the previous
        ' record.
        Me.Fields("Result").Value = ""
        Me.Fields("ResultValue").Value = ""

        Dim evaluation As Recommendation.localRecommendationEvaluationAnalyte = reportLine.localRecommendationEvaluationAnalyte

        ' Appending an empty string turns a Nothing result into "", so missing and blank results
        ' both skip the text.
        If m_showResult AndAlso evaluation IsNot Nothing AndAlso evaluation.analyteResult & "" <> "" Then
            Dim sFormat = "#,##0"
            ' The format gains one zero per decimal place; with 2 places it becomes "#,##0.00",
            ' and 1234.5 prints as "1,234.50".
            If reportLine.enterpriseAnalyte.ReportDecimalPlaces > 0 Then
                sFormat = sFormat & "." _
                    & StrDup(reportLine.enterpriseAnalyte.ReportDecimalPlaces, "0")
            End If

            ' The comparison is made on strings, and a result whose text equals this value is
            ' printed as "-".
            If evaluation.analyteResult & "" = 9.999999E+06.ToString Then
                Me.Fields("Result").Value = "-"
            Else
                Me.Fields("Result").Value = _
                    Format(evaluation.analyteResult, sFormat) & reportLine.enterpriseAnalyte.AnalyteUnit
            End If

        Else
            Me.Fields("ResultValue").Value = ""
        End If

        ' The cursor advances only for records actually returned, after their fields are filled.
        m_line += 1

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles Detail.Format

        Dim field As DataDynamics.ActiveReports.Field = Me.Fields("Analyte")
        If field Is Nothing Then Exit Sub

        Dim reportLine As GraphicalReportLine = DirectCast(field.Tag, GraphicalReportLine)
        If reportLine Is Nothing Then Exit Sub

        m_lastAnalyte = reportLine.enterpriseAnalyte.AnalyteID

        Dim evaluation As Recommendation.localRecommendationEvaluationAnalyte = reportLine.localRecommendationEvaluationAnalyte
        ' With no evaluation or a zero range ID, the bar is hidden and given zero width instead of
        ' being drawn.
        If evaluation Is Nothing OrElse evaluation.adjustedGraphRangeID = 0 Then
            Me.txtResult.Visible = False
            txtResult.Width = 0
        Else
            Me.txtResult.Visible = True
            txtResult.BackColor = evaluation.adjustedAnalyteStatusColour
            ' The width is scaled so that a status of 50 fills the whole result width; a status of
            ' 25 with a result width of 4 gives a bar 2 wide.
            txtResult.Width = m_resultWidth * evaluation.adjustedAnalyteStatus / 50
        End If

    End Sub

    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Single, ByVal _pLeft As Single)
        Dim fieldDscr As String

        For i As Integer = 1 To 5

            ' Graph ranges 1 to 5 supply the header texts in column order.
            fieldDscr = m_localRecommendation.EnterpriseAnalyteCollection.getGraphRange(i).NutrientDescription

            AddField(m_fieldName & CStr(i), fieldDscr, _pWidth, _pLeft)

            ' Each column starts where the previous one ended, so the five columns touch without
            ' gaps.
            _pLeft = _pLeft + _pWidth

        Next i

    End Sub

    ''' <summary>
    ''' Each call adds one bold, centred header label and one vertical detail line at the column's
    ''' right edge, so every data row is divided at the same positions as the header.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pWidth As Single, ByVal _pLeft As Single)

        Dim myCtl As New DataDynamics.ActiveReports.Label
        With myCtl
            ReportHeader.Controls.Add(myCtl)
            .Name = "lbl" & sFieldName
            .Text = sFieldDscr
            .Top = 0
            .Left = _pLeft
            .Height = txtAnalyte.Height
            .Width = _pWidth
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom

            .MultiLine = False

            .Font = New System.Drawing.Font(Me.txtAnalyte.Font, System.Drawing.FontStyle.Bold)

        End With

        Dim myLine As New DataDynamics.ActiveReports.Line
        With myLine
            Detail.Controls.Add(myLine)
            .Name = "lin" & sFieldName
            .X1 = _pLeft + _pWidth
            .X2 = .X1
            .Y1 = 0
            ' The line spans the full detail height, which ReportStart has already set before the
            ' fields are built.
            .Y2 = Detail.Height


        End With

    End Sub
#End Region


End Class
