' Lays out a landscape report with two subreports side by side, each nearly half the print width.
' The constructor only stores the recommendation, parameters, both line collections and the
' parent's width. ReportStart then sizes both panes and builds their subreports. When soil-health
' lines exist, the left pane shows nutrients and the right pane shows soil health; otherwise the
' nutrient lines are split across both panes. ReportEnd clears the stored recommendation and
' parameters.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptEvalGraphical
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Zero means the parent passed no width, so ReportStart applies the printer margins and uses
    ''' the report's own PrintWidth instead.
    ''' </summary>
    Private m_printWidth As Single = 0
    Private m_reportLineNutrientCollection As ArrayList
    Private m_reportLineSoilHealthCollection As ArrayList

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, _
    ByVal reportParameters As Recommendation.ReportParameters, _
    ByVal reportLineNutrientCollection As ArrayList, _
    ByVal reportLineSoilHealthCollection As ArrayList, _
    ByVal parentPrintWidth As Single)

        MyBase.New()
        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_reportLineNutrientCollection = reportLineNutrientCollection
        m_reportLineSoilHealthCollection = reportLineSoilHealthCollection
        m_printWidth = parentPrintWidth

        'This call is required by the ActiveReports Designer.
        InitializeComponent()

    End Sub

#Region "ActiveReports Designer events"

    Private Sub rptEvalGraphical_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart


        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        If m_printWidth = 0 Then
            Call SetPrinterMargins(Me, -1)
            m_printWidth = Me.PrintWidth
        End If
        Me.PrintWidth = m_printWidth

        ' Each pane is half the width less a fixed amount. For example, a width of 10 gives panes
        ' of 4.8611111, and the right pane starts at 5.1388889, leaving a gap of about 0.278
        ' between them.
        Dim subreportWidth As Double = Me.PrintWidth / 2 - 0.1388889! 'switch type from single to double
        Me.subReportNutrient.Left = 0
        Me.subReportNutrient.Width = subreportWidth
        Me.subReportSoilHealth.Left = Me.PrintWidth - subreportWidth
        Me.subReportSoilHealth.Width = subreportWidth


        If m_reportLineSoilHealthCollection.Count > 0 Then
            If m_reportLineNutrientCollection.Count > 0 Then
                ' The left pane gets a report only if there are nutrient lines, and its merged
                ' label is turned off.
                Me.subReportNutrient.Report = New rptEvalGraphicalNutrient(m_localRecommendation, m_reportLineNutrientCollection, m_reportParameters, subreportWidth, False)
            End If
            Me.subReportSoilHealth.Report = New rptEvalGraphicalSoilHealth(m_localRecommendation, m_reportLineSoilHealthCollection, m_reportParameters, subreportWidth)
        Else


            If m_reportLineNutrientCollection.Count > 0 Then
                Dim firstLineCollection As New ArrayList
                Dim secondLineCollection As New ArrayList
                Dim isFirstAnalyte As Boolean = False
                Dim lastAnalyteID As Long = -1

                ' Lines are split by analyte group. The flag flips each time AnalyteID differs
                ' from the previous line's, and the first group goes left. For example, analytes
                ' A,A,B,C,C put A,A,C,C on the left and B on the right. A repeated analyte that is
                ' not adjacent to its earlier lines counts as a new group.
                For Each reportLine As GraphicalReportLine In m_reportLineNutrientCollection
                    If Not (reportLine.enterpriseAnalyte.AnalyteID = lastAnalyteID) Then
                        lastAnalyteID = reportLine.enterpriseAnalyte.AnalyteID
                        isFirstAnalyte = Not isFirstAnalyte
                    End If

                    If isFirstAnalyte Then
                        firstLineCollection.Add(reportLine)
                    Else
                        secondLineCollection.Add(reportLine)
                    End If
                Next

                Dim showMergedLabel As Boolean = True
                ' The merged label is shown unless the licence flag is set and the combined
                ' evaluation parameter is not selected.
                If g_currentUserLicenceDetail.ShowRALTEVIA Then
                    If Not m_reportParameters.ReportParameter_EvaluationGraphicalCombined.Selected Then showMergedLabel = False
                End If

                Me.subReportNutrient.Report = New rptEvalGraphicalNutrient(m_localRecommendation, firstLineCollection, m_reportParameters, subreportWidth, showMergedLabel)
                Me.subReportSoilHealth.Report = New rptEvalGraphicalNutrient(m_localRecommendation, secondLineCollection, m_reportParameters, subreportWidth, showMergedLabel)
            End If

        End If


    End Sub


    Private Sub rptEvalGraphical_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        'clean up
        m_localRecommendation = Nothing
        m_reportParameters = Nothing
    End Sub


#End Region

End Class
