' Builds a small report that prints the paddock, crop and sample details of one recommendation
' evaluation, with two caption-and-value pairs on each line. When the report starts, the print
' width is applied, a fixed list of rows is filled from the evaluation, and the last value box is
' stretched to the right edge. The FetchData handler then walks that list using a shared row
' index, copying one row into the four fields on each call until the list runs out. Either
' constructor must supply the evaluation before the report starts, because row building reads it
' directly.
Partial Public Class rptRecommendQuickPTAEval

#Region "Class Constants"

    ''' <summary>
    ''' One printed line, with a left caption/value pair and a right caption/value pair; empty
    ''' strings leave the right half blank.
    ''' </summary>
    Private Class ReportRow
        Public Description As String
        Public Value As String
        Public Description2 As String
        Public Value2 As String
        Public Sub New(ByVal Description As String, ByVal Value As String, ByVal Description2 As String, ByVal Value2 As String)
            Me.Description = Description
            Me.Value = Value
            Me.Description2 = Description2
            Me.Value2 = Value2
        End Sub
    End Class

#End Region

#Region "Class Member Variables"

    ''' <summary>
    ''' Source of every printed value; the second constructor takes it from the first item of the
    ''' collection.
    ''' </summary>
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
    Private m_recommendation As Data.Recommendation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Copied into the report's PrintWidth at start and used to size the last value box.
    ''' </summary>
    Private m_printWidth As Single = 0 'Width Report will print in given output format
    Private m_controlWidth As Double = 0
    ''' <summary>
    ''' Filled once by SetupDataCollection and read in order by FetchData through m_row.
    ''' </summary>
    Private m_reportRowCollection As ArrayList
    Private m_reportRow As ReportRow
    ''' <summary>
    ''' Index of the next row FetchData hands out; it starts at 0.
    ''' </summary>
    Private m_row As Integer
    Private m_dataUtil As Data.DataUtil = New Data.DataUtil
    Private m_recommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection = Nothing
#End Region

#Region "Constructor"

    Public Sub New(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, _
                   ByVal recommendation As Data.Recommendation, _
                   ByVal reportParameters As Recommendation.ReportParameters, _
                   ByVal PrintWidth As Single)

        m_localRecommendationEvaluation = localRecommendationEvaluation
        m_recommendation = recommendation
        m_reportRowCollection = New ArrayList
        m_row = 0
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        InitializeComponent()

    End Sub

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, _
                   ByVal recommendation As Data.Recommendation, _
                   ByVal reportParameters As Recommendation.ReportParameters, _
                   ByVal PrintWidth As Single)

        m_recommendationEvaluationCollection = localRecommendation.localRecommendationEvaluationCollection
        ' Item(0) expects the collection to hold at least one evaluation, and only that first one
        ' is reported.
        m_localRecommendationEvaluation = m_recommendationEvaluationCollection.Item(0)
        m_recommendation = recommendation
        m_reportRowCollection = New ArrayList
        m_row = 0
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        InitializeComponent()

    End Sub

#End Region

#Region "Public Routines"

    Private Sub rptRecommendQuickPTAEval_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The width is set first so the report is laid out at the requested output width.
        Me.PrintWidth = m_printWidth
        SetupDataCollection()
        ' Stretches the last value box to the right margin; for example, a print width of 7.5 and
        ' Left of 5.0 give a width of 2.5.
        Me.text_Value2.Width = m_printWidth - text_Value2.Left
    End Sub

#End Region

#Region "Public Routines"

    Private Sub rptRecommendQuickPTAEval_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        m_reportRow = Nothing
        ' Signals the end once every row has been handed out; with five rows, the sixth call sets
        ' EOF.
        If (m_row >= m_reportRowCollection.Count) Then
            eArgs.EOF = True
        Else
            m_reportRow = CType(m_reportRowCollection.Item(m_row), ReportRow)
            ' Advances after reading so each call yields the next row in insertion order.
            m_row += 1
            eArgs.EOF = False

            Description.Value = m_reportRow.Description
            Value.Value = m_reportRow.Value
            Description2.Value = m_reportRow.Description2
            Value2.Value = m_reportRow.Value2
        End If
    End Sub

#End Region

#Region "Private Routines"

    ''' <summary>
    ''' The same details as rptRecommendPTAEval, two label and value pairs to a line.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim evaluationName As String = ""
        ' When Evaluation is Nothing, the "Evaluation table" value prints blank.
        If m_localRecommendationEvaluation.Evaluation IsNot Nothing Then
            evaluationName = m_localRecommendationEvaluation.Evaluation.EvaluationName
        End If
        Dim sampleNumberCaption As String = "RALTEVIA laboratory sample number"
        ' The sample number caption depends on the current user's licence setting.
        If g_currentUserLicenceDetail.ShowSMEA() Then sampleNumberCaption = "Laboratory sample number"

        m_reportRowCollection.Add(New ReportRow("Paddock Name", m_localRecommendationEvaluation.PaddockName(), _
                                                "Paddock Section", m_localRecommendationEvaluation.PaddockSection.PaddockSectionName))
        ' A missing area converts to 0, and the "0" format rounds to whole hectares, so 12.6
        ' prints as 13.
        m_reportRowCollection.Add(New ReportRow("Area (ha)", Data.DataUtil.convDecimal(m_localRecommendationEvaluation.PaddockSection.Area, 0D).ToString("0"), _
                                                "Evaluation table", evaluationName))
        m_reportRowCollection.Add(New ReportRow("Crop", m_localRecommendationEvaluation.Extra.CropText(), _
                                                "Variety", m_localRecommendationEvaluation.Extra.cropVariety))
        m_reportRowCollection.Add(New ReportRow(sampleNumberCaption, m_localRecommendationEvaluation.LabTest.ReportRef, _
                                                "Sampling Date", m_localRecommendationEvaluation.SampleDateText()))
        ' The last line carries only the left pair; its right pair is empty.
        m_reportRowCollection.Add(New ReportRow("Received Date", m_localRecommendationEvaluation.ReceivedDateText(), "", ""))
    End Sub

#End Region

End Class
