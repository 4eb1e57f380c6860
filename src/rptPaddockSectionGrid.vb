' Builds a landscape ActiveReports grid with one column per evaluation in a recommendation, plus a
' trailing TOTAL column. The constructor fixes the column count and the row collection.
' ReportStart then sizes the columns, adds one text box per column to the Detail band, fills the
' rows and calls initRow. DataInitialize registers PaddockDesc and one LabTest field per column.
' FetchData copies each ReportRow's caption and cells into those fields until nextRow returns
' Nothing. Detail_Format restyles the controls from the row FetchData stored in m_reportRow, so it
' depends on FetchData running first.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Data
Imports System.Data.SqlClient
Imports System.Linq.Expressions

Partial Public Class rptPaddockSectionGrid

    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation
    Private m_labTestCt As Integer
    Private Const m_fieldName As String = "LabTest"
    Private m_controlWidth As Double
    Private m_dataUtil As New DataUtil
    Private m_colCt As Integer
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    Private m_printWidth As Single

    Public Sub New(ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, ByVal parentPrintWidth As Single)

        m_localRecommendation = localRecommendation
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count
        ' One column per evaluation plus the TOTAL column; for example, 3 evaluations give 4
        ' columns bound to LabTest0 to LabTest3, with LabTest3 holding the totals.
        m_colCt = m_labTestCt + 1
        ' The collection is built with the column count because every row's rowCells is indexed
        ' from 0 to m_colCt - 1 throughout this class.
        m_reportRowCollection = New ReportRowCollection(m_colCt)
        m_printWidth = parentPrintWidth
        InitializeComponent()
    End Sub

    Private Sub rptPaddockSectionGrid_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim pLeft As Double = 2.0F / 96
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.txtRecommendationTitle.Text = "RECOMMENDATION: " & m_localRecommendation.Recommendation.RecommendationName
        Me.txtPaddockDesc.Border.BottomStyle = BorderLineStyle.Solid
        Me.txtPaddockDescPad.Border.BottomStyle = BorderLineStyle.Solid
        Me.txtPaddockDescPad.Border.RightStyle = BorderLineStyle.ExtraThickSolid

        ' PrintWidth must be set before the width calculation below, which reads it.
        Me.PrintWidth = m_printWidth
        ' The first data column starts just right of the pad box, half a twip (1/1440 inch)
        ' further along; this replaces the starting value above.
        pLeft = Me.txtPaddockDescPad.Left + Me.txtPaddockDescPad.Width + (0.5F / 1440)
        ' Each column gets an equal share of the remaining width, less a 2/96 inch gap; for
        ' example, PrintWidth 10, pLeft 2.5 and 4 columns give 7.5 / 4 - 0.0208, about 1.854.
        m_controlWidth = (Me.PrintWidth - pLeft) / m_colCt - (2.0F / 96)

        ' The controls are laid out after m_controlWidth is known, and initRow runs after every
        ' row has been added, before FetchData first calls nextRow.
        SetUpHeaderAndDetailFields(m_controlWidth, pLeft)
        SetupDataCollection()
        m_reportRowCollection.initRow()
    End Sub

    Private Sub rptPaddockSectionGrid_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Dim ix As Integer
        Me.Fields.Add("PaddockDesc")
        For ix = 0 To m_colCt - 1
            ' These names must match the DataField values that AddField assigns, LabTest0 up to
            ' LabTest(m_colCt - 1).
            Me.Fields.Add(m_fieldName & ix)
        Next
    End Sub

    Private Sub rptPaddockSectionGrid_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        Dim ix As Integer

        'Return next fetch record if there is one.
        m_reportRow = m_reportRowCollection.nextRow
        ' When no row is left, EOF ends the report, and m_reportRow stays Nothing.
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False


            Me.Fields("PaddockDesc").Value = m_reportRow.rowCaption


            For ix = 0 To m_colCt - 1
                ' Cell ix feeds field LabTest{ix}, so the last cell is printed in the TOTAL
                ' column.
                Me.Fields(m_fieldName & ix).Value = m_reportRow.rowCells(ix).cellValue
            Next
        End If

    End Sub

    ''' <summary>
    ''' Description:    Sets the Properties of the Items before Printing
    ''' Called by:      DDataDynamics.ActiveReports.detail
    ''' Calls:          
    ''' Inputs:         
    ''' Outputs:        
    ''' History         Date Time     Programmer Modification
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        Dim _ItemX As TextBox
        ' The loop variable is a TextBox, so each Detail control is treated as a text box and
        ' stretched to the band height, keeping the cell borders of a row level.
        For Each _ItemX In Me.Detail.Controls

            _ItemX.Height = Me.Detail.Height
        Next
    End Sub

    ''' <summary>
    ''' Description:    Sets Font formatting for Bold/Unbold rows
    ''' Called by:      DD Detail Section format event
    ''' Calls:          
    ''' Inputs:         
    ''' Outputs:        
    ''' History         01-Oct-2007 11:05 AM
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        Dim _ItemX As TextBox

        For Each _ItemX In Me.Detail.Controls
            ' The rows flagged bold are Paddock Name, Paddock Section and Target production.
            If m_reportRow.boldRow Then
                ' Building the Font from the existing one keeps its family and size and changes
                ' only the style.
                _ItemX.Font = New Font(_ItemX.Font, FontStyle.Bold)
            Else
                _ItemX.Font = New Font(_ItemX.Font, FontStyle.Regular)
            End If
        Next

    End Sub

    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim paddockSectionName As String
        Dim localRecommendationEvaluation As SoilMate.Recommendation.localRecommendationEvaluation
        Dim ix As Integer

        For ix = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(ix)
            paddockSectionName = ""
            ' A missing evaluation leaves its column with an empty caption, but it still gets a
            ' text box.
            If Not localRecommendationEvaluation Is Nothing Then
                paddockSectionName = localRecommendationEvaluation.PaddockSection.PaddockSectionName
            End If

            AddField(m_fieldName & CStr(ix), paddockSectionName, _pLeft)
            ' Each step advances by the column width plus half a twip, matching the gap added
            ' after the pad box.
            _pLeft = _pLeft + _pWidth + (0.5F / 1440)
        Next
        ' The TOTAL column is placed after the loop, at the position following the last
        ' evaluation.
        AddField(m_fieldName & CStr(m_colCt - 1), "TOTAL", _pLeft)

    End Sub

    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pLeft As Double)
        ' Add field to the Detail band.
        Dim txt As DataDynamics.ActiveReports.TextBox

        txt = New DataDynamics.ActiveReports.TextBox
        Me.Detail.Controls.Add(txt)

        With txt
            ' The name becomes, for example, txtLabTest0, and DataField binds the box to the field
            ' of the same name.
            .Name = "txt" & sFieldName
            .Text = ""
            .DataField = sFieldName

            ' The top and height are copied from txtPaddockDesc, so every column lines up with the
            ' row caption.
            .Top = Me.txtPaddockDesc.Top
            .Left = _pLeft
            .Height = Me.txtPaddockDesc.Height
            .Width = m_controlWidth

            .Alignment = TextAlignment.Center
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.txtPaddockDesc.Font, System.Drawing.FontStyle.Regular)
            .Border.LeftStyle = BorderLineStyle.Solid
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid
        End With
        txt = Nothing

        _pLeft = _pLeft + m_controlWidth
    End Sub

    Private Sub SetupDataCollection()
        Dim ix As Integer
        Dim localRecommendationEvaluation As SoilMate.Recommendation.localRecommendationEvaluation
        Dim reportRow As ReportRow
        Dim areaTotal As Decimal
        Dim totalYield As Decimal
        Dim pareaTotal As Decimal

        reportRow = m_reportRowCollection.addRow("Paddock Name", True)
        reportRow.boldRow = True
        For ix = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(ix)
            If Not localRecommendationEvaluation Is Nothing Then
                reportRow.rowCells(ix).cellValue = CStr(localRecommendationEvaluation.PaddockName)
            End If
        Next

        reportRow = m_reportRowCollection.addRow("Paddock Section", True)
        reportRow.boldRow = True
        For ix = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(ix)
            If Not localRecommendationEvaluation Is Nothing Then
                reportRow.rowCells(ix).cellValue = localRecommendationEvaluation.PaddockSection.PaddockSectionName
            End If
        Next
        ' Only this row puts a label in the TOTAL column; the name row leaves its last cell unset.
        reportRow.rowCells(m_colCt - 1).cellValue = "TOTAL"


        reportRow = m_reportRowCollection.addRow("Area (ha)")
        areaTotal = 0
        For ix = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(ix)
            If Not localRecommendationEvaluation Is Nothing Then
                ' convDecimal is given a fallback of 0, and a zero area is what triggers the
                ' paddock lookup below.
                pareaTotal = DataUtil.convDecimal(localRecommendationEvaluation.PaddockSection.Area, 0)

                ' Without ShowRALTEVIA, a zero section area falls back to the first paddock whose
                ' name matches. An area that is still zero shows blank but adds nothing to the
                ' total.
                If Not g_currentUserLicenceDetail.ShowRALTEVIA Then
                    If pareaTotal = 0 Then
                        Using dc As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
                        ' FirstOrDefault takes the first paddock with a matching name; if none
                        ' matches, the area stays 0.
                        Dim p As SoilMate.Linq.Paddock = _
                            (From x In dc.Paddocks
                            Where x.PaddockName = m_localRecommendation.localRecommendationEvaluationCollection.Item(ix).PaddockName
                            Select x).FirstOrDefault
                        If p IsNot Nothing Then
                            pareaTotal = p.Area
                        Else
                            pareaTotal = 0
                        End If
                        End Using
                    End If
                    If pareaTotal = 0 Then
                        reportRow.rowCells(ix).cellValue = ""
                    Else
                        reportRow.rowCells(ix).cellValue = pareaTotal.ToString
                    End If
                Else
                    ' With ShowRALTEVIA the area is rounded to whole hectares and zero is printed
                    ' as 0.
                    reportRow.rowCells(ix).cellValue = pareaTotal.ToString("0")
                End If

                ' Under ShowRALTEVIA the unrounded area is added, so the total can differ from the
                ' sum of the shown cells: 2.4 and 2.4 display as 2 and 2, but the total of 4.8
                ' prints as 5.
                areaTotal = areaTotal + pareaTotal

                If g_currentUserLicenceDetail.ShowSMEA Then
                    ' With ShowSMEA, the loop stops after the first non-null evaluation, so the
                    ' total is that one area and later columns are left unset.
                    Exit For
                End If
            End If
        Next
        If g_currentUserLicenceDetail.ShowRALTEVIA Then
            reportRow.rowCells(m_colCt - 1).cellValue = areaTotal.ToString("0")
        Else
            reportRow.rowCells(m_colCt - 1).cellValue = areaTotal.ToString
        End If


        reportRow = m_reportRowCollection.addRow("Paddock use")
        For ix = 0 To m_labTestCt - 1
            ' Unlike the rows above, this row does not check for a missing evaluation.
            reportRow.rowCells(ix).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(ix).Extra.CropText
        Next
        reportRow.rowCells(m_colCt - 1).cellValue = ""

        reportRow = m_reportRowCollection.addRow("Variety")
        For ix = 0 To m_labTestCt - 1
            reportRow.rowCells(ix).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(ix).Extra.cropVariety
        Next
        reportRow.rowCells(m_colCt - 1).cellValue = ""


        ' ToUpper makes the cotton test case-insensitive, and the result changes only the units in
        ' the caption.
        If Not DataUtil.getCropDescription(m_localRecommendation.Recommendation.ID).ToUpper.IndexOf("COTTON") = -1 Then
            reportRow = m_reportRowCollection.addRow("Target production (bales/ha)")
        Else
            reportRow = m_reportRowCollection.addRow("Target production (t/ha)")
        End If


        totalYield = 0
        Dim targetYield As Double = 0

        reportRow.boldRow = True
        For ix = 0 To m_labTestCt - 1
            ' Plant samples show n/a and add nothing to the total yield.
            If m_localRecommendation.localRecommendationEvaluationCollection.Item(ix).SampleType = Recommendation.SampleTypes.Plant Then
                reportRow.rowCells(ix).cellValue = "n/a"
            Else
                targetYield = m_localRecommendation.localRecommendationEvaluationCollection.Item(ix).Extra.targetYield
                ' Format with "0.0" prints one decimal place; for example, 2.45 becomes 2.5.
                reportRow.rowCells(ix).cellValue = Format(targetYield, "0.0")

                ' The total is the sum of section area times target yield, using only the
                ' section's own area without the paddock fallback. For example, 10 ha at 2.5 plus
                ' 5 ha at 3.0 gives 40.
                totalYield = totalYield + (DataUtil.convDouble(m_localRecommendation.localRecommendationEvaluationCollection.Item(ix).PaddockSection.Area, 0) * targetYield)
            End If
        Next
        ' The total is rounded to a whole number, so 40.4 prints as 40.
        reportRow.rowCells(m_colCt - 1).cellValue = Format(totalYield, "0")
    End Sub


End Class
