' Builds and prints a two-column ActiveReports report of paddock evaluation details, with a
' caption on the left and a single value on the right of each row. The constructor stores the
' evaluation, parameters and print width. ReportStart then applies the width, fills a
' ReportRowCollection and positions it for reading. FetchData pulls one row per detail record
' until the collection returns Nothing, and it leaves that row in m_reportRow. Detail_Format reads
' m_reportRow to choose bold or regular text, and Detail_BeforePrint evens out textbox heights.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Drawing
Imports System.Drawing.Printing
Imports DataDynamics.ActiveReports.Toc

Public Class rptRecommendPTAEval
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_printWidth As Single
    Private m_controlWidth As Double

    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' Holds the row most recently returned by FetchData, so Detail_Format can style that same
    ''' record.
    ''' </summary>
    Private m_reportRow As ReportRow
    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)

        m_localRecommendationEvaluation = localRecommendationEvaluation
        ' Each row added in SetupDataCollection fills only rowCells(0).
        m_reportRowCollection = New ReportRowCollection(1)
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        ' This call is required by the ActiveReports Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub rptRecommendPTAEval_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        Me.PrintWidth = m_printWidth
        SetupDataCollection()
        ' Runs after every row has been added and before the first FetchData call reads them with
        ' nextRow.
        m_reportRowCollection.initRow()

    End Sub

    Private Sub rptRecommendPTAEval_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData
        ' From the data collection get the next row to print using the ReportRowCollection.nextRow value
        m_reportRow = m_reportRowCollection.nextRow()
        ' A Nothing row marks the end of the collection, and setting EOF ends the detail section.
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
            Exit Sub
        End If
        eArgs.EOF = False

        Description.Value = m_reportRow.rowCaption
        Value.Value = m_reportRow.rowCells(0).cellValue

    End Sub
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        'Set the height of each textbox to equal the height of the band
        For Each textbox As Global.DataDynamics.ActiveReports.TextBox In Detail.Controls
            ' Runs after formatting, so each textbox is set to the band's final height.
            textbox.Height = Detail.Height
        Next
    End Sub
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        'Set the header property for each textbox.  This sets them to bold if required.
        For Each textbox As Global.DataDynamics.ActiveReports.TextBox In Detail.Controls
            ' The style is set both ways on every record, so a bold row's font does not carry over
            ' to the next regular row. Building the Font from the existing one keeps its family
            ' and size.
            If m_reportRow.boldRow Then
                textbox.Font = New Font(textbox.Font, FontStyle.Bold)
            Else
                textbox.Font = New Font(textbox.Font, FontStyle.Regular)
            End If
        Next
    End Sub

    Private Sub SetupDataCollection()

        'Note that all reportRowCollection rows must have the same number of cells
        ' call reportRowCollection.addRow to add a new row - there is 1 extra optional parameter - a boolean to set whether the row is a bold row
        ' Then set the bold row - this will set all the cells to bold

        Dim rptRow As ReportRow

        rptRow = m_reportRowCollection.addRow("Paddock Name", True)
        rptRow.boldRow = True
        rptRow.rowCells(0).cellValue = m_localRecommendationEvaluation.PaddockName()

        rptRow = m_reportRowCollection.addRow("Paddock Section", True)
        rptRow.boldRow = True
        rptRow.rowCells(0).cellValue = m_localRecommendationEvaluation.PaddockSection.PaddockSectionName

        rptRow = m_reportRowCollection.addRow("Area (ha)", False)
        ' The section area is converted with 0D as the fallback value, so the zero checks below
        ' also cover an area that could not be converted.
        Dim sectionArea = Data.DataUtil.convDecimal(m_localRecommendationEvaluation.PaddockSection.Area, 0D)
        If Not g_currentUserLicenceDetail.ShowRALTEVIA() Then
            ' Without the ShowRALTEVIA licence flag, the area is rounded to a whole number, so
            ' 12.6 prints as "13".
            rptRow.rowCells(0).cellValue = sectionArea.ToString("0")
        Else
            ' A zero section area falls back to the area of the first paddock whose name matches.
            ' If no paddock matches, sectionArea stays 0.
            If sectionArea = 0 Then
                Using dtx As New Linq.SoilMate_LinqDataContext(g_connectionString)
                Dim paddock = (From x In dtx.Paddocks
                        Where x.PaddockName = m_localRecommendationEvaluation.PaddockName()
                        Select x).FirstOrDefault
                If paddock IsNot Nothing Then
                    If paddock.Area.HasValue Then
                        sectionArea = paddock.Area.Value
                    Else
                        sectionArea = 0
                    End If
                End If
                End Using
            End If
            ' Under the licence flag, a zero area prints as blank rather than "0", and any other
            ' area prints unformatted instead of rounded.
            If sectionArea = 0 Then
                rptRow.rowCells(0).cellValue = ""
            Else
                rptRow.rowCells(0).cellValue = sectionArea.ToString
            End If
        End If

        rptRow = m_reportRowCollection.addRow("Evaluation table", False)
        ' When no evaluation table is attached, the value cell is left unset.
        If m_localRecommendationEvaluation.Evaluation IsNot Nothing Then
            rptRow.rowCells(0).cellValue = m_localRecommendationEvaluation.Evaluation.EvaluationName
        End If

        rptRow = m_reportRowCollection.addRow("Crop", False)
        rptRow.rowCells(0).cellValue = m_localRecommendationEvaluation.Extra.CropText()
        rptRow = m_reportRowCollection.addRow("Variety", False)
        rptRow.rowCells(0).cellValue = m_localRecommendationEvaluation.Extra.cropVariety

        ' Only the caption depends on the ShowSMEA licence check; the value is the lab test's
        ' ReportRef in both cases.
        If g_currentUserLicenceDetail.ShowSMEA() Then
            rptRow = m_reportRowCollection.addRow("Laboratory sample number", True)
        Else
            rptRow = m_reportRowCollection.addRow("RALTEVIA laboratory sample number", True)
        End If
        rptRow.rowCells(0).cellValue = m_localRecommendationEvaluation.LabTest.ReportRef

        rptRow = m_reportRowCollection.addRow("Sampling Date", False)
        rptRow.rowCells(0).cellValue = m_localRecommendationEvaluation.SampleDateText()

        rptRow = m_reportRowCollection.addRow("Received Date", False)
        rptRow.rowCells(0).cellValue = m_localRecommendationEvaluation.ReceivedDateText()

    End Sub

End Class
