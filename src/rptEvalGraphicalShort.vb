''' <summary>
''' Splits the page into two equal side-by-side subreport columns and fills them from two lists of
''' graphical report lines. When soil-health lines exist, nutrient lines (if any) go left and
''' soil-health lines go right, with the nutrient column hiding result text. With no soil-health
''' lines, the nutrient lines are dealt into both columns so that each keeps whole analyte groups,
''' and both columns show results. The width comes from the caller, or from a landscape page when
''' the caller passes zero. All layout and subreport creation happens in ReportStart, and ReportEnd
''' drops the recommendation and parameter references.
''' </summary>
Public Class rptEvalGraphicalShort

#Region "Declarations"
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing

    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Zero means no width came from the caller, so ReportStart derives one from the landscape page
    ''' settings.
    ''' </summary>
    Private m_printWidth As Single = 0


    Private m_reportLineNutrientCollection As ArrayList
    Private m_reportLineSoilHealthCollection As ArrayList


#End Region

#Region "Constructors"

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation _
        , ByVal reportParameters As Recommendation.ReportParameters _
        , ByVal reportLineNutrientCollection As ArrayList _
        , ByVal reportLineSoilHealthCollection As ArrayList _
        , ByVal parentPrintWidth As Single)

        MyBase.New()

        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_reportLineNutrientCollection = reportLineNutrientCollection
        m_reportLineSoilHealthCollection = reportLineSoilHealthCollection
        m_printWidth = parentPrintWidth

        InitializeComponent()

    End Sub
#End Region

#Region "Detail Events"
    Private Sub rptEvalGraphicalShort_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.ReportStart

        ' Only a standalone run reaches this branch; a width handed down by a parent report is
        ' kept as given.
        If m_printWidth = 0 Then
            MyBase.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
            SetPrinterMargins(Me)
            m_printWidth = MyBase.PrintWidth
        End If

        MyBase.PrintWidth = m_printWidth

        ' Each column gets exactly half, so a 10-unit print width gives two 5-unit subreports
        ' starting at 0 and 5.
        Dim halfPrintWidth As Single = MyBase.PrintWidth / 2

        subReportNutrient.Left = 0
        subReportNutrient.Width = halfPrintWidth


        subReportSoilHealth.Left = MyBase.PrintWidth - halfPrintWidth
        subReportSoilHealth.Width = halfPrintWidth


        ' Soil-health lines decide the layout: with them, each subreport gets its own kind of
        ' data; without them, the nutrient lines fill both sides.
        If m_reportLineSoilHealthCollection.Count > 0 Then
            If m_reportLineNutrientCollection.Count > 0 Then
                subReportNutrient.Report = New rptEvalGraphicalShortNutrient(m_localRecommendation _
                    , m_reportLineNutrientCollection _
                    , m_reportParameters _
                    , halfPrintWidth _
                    , False)
            End If

            subReportSoilHealth.Report = New rptEvalGraphicalShortSoilHealth(m_localRecommendation _
                , m_reportLineSoilHealthCollection _
                , m_reportParameters _
                , halfPrintWidth)


        Else
            ' When both collections are empty, neither subreport is given a report.
            If m_reportLineNutrientCollection.Count > 0 Then
                'not soil health reports but have nutrient summary results
                Dim showEvaluationLeft As New System.Collections.ArrayList
                Dim showEvaluationRight As New System.Collections.ArrayList
                Dim showResult As Boolean = False
                Dim lastAnalyteID As Long = -1
                ' The side flips each time the analyte ID changes, so adjacent lines of one
                ' analyte stay together; for IDs 1,1,2,3,3 the left gets 1,1,3,3 and the right
                ' gets 2.
                For Each reportLine As GraphicalReportLine In m_reportLineNutrientCollection
                    If reportLine.enterpriseAnalyte.AnalyteID <> lastAnalyteID Then
                        lastAnalyteID = reportLine.enterpriseAnalyte.AnalyteID
                        showResult = Not showResult
                    End If
                    If showResult Then
                        showEvaluationLeft.Add(reportLine)
                    Else
                        showEvaluationRight.Add(reportLine)
                    End If
                Next
            
                subReportNutrient.Report = New rptEvalGraphicalShortNutrient(m_localRecommendation _
                    , showEvaluationLeft _
                    , m_reportParameters _
                    , halfPrintWidth _
                    , True)


                ' The soil-health subreport control is reused here as the right-hand nutrient
                ' column.
                subReportSoilHealth.Report = New rptEvalGraphicalShortNutrient(m_localRecommendation _
                    , showEvaluationRight _
                    , m_reportParameters _
                    , halfPrintWidth _
                    , True)
            End If
        End If

    End Sub


    Private Sub rptEvalGraphicalShort_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.ReportEnd

        ' These references are cleared only after the whole report has run, because the subreports
        ' created above keep their own references to the same objects.
        m_localRecommendation = Nothing
        m_reportParameters = Nothing

    End Sub

#End Region


End Class
