Public Class rptNutrientRateAssum
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_labTestCt As Integer

    Private Const m_fieldName As String = "LabTest"
    Private m_controlWidth As Double = 0
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    Private m_dataUtil As Data.DataUtil = New Data.DataUtil

    Private m_printWidth As Single = 0

    ''' <summary>
    ''' The column count is fixed here from the evaluation count. Fields, controls and row cells are
    ''' all sized from it, so the collection must not change size after construction.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal parentPrintWidth As Single)
        ' store local instance of Recommendation.
        m_localRecommendation = localRecommendation

        ' get the number of lab tests.
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count

        ' initialize the ReportRowCollection class with the column count.
        m_reportRowCollection = New ReportRowCollection(m_labTestCt)

        m_printWidth = parentPrintWidth

        ' This call is required.
        InitializeComponent()
    End Sub

    Private Sub rptNutrientRateAssum_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim iTotalSizeOfBusinessRecommendationTextBox = 0.02083333395421505

        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        ' These settings override the designer locations so the title and the caption column share
        ' one left edge. The width calculation below measures from this edge.
        Me.txtLabTestTitle.Left = 0.02083333395421505
        Me.txtRateAssumption.Left = 0.02083333395421505

        Me.txtRateAssumption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtRateAssumption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        ' The extra thick right border separates the row captions from the per-section value
        ' columns.
        Me.txtRateAssumption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.ExtraThickSolid

        ' set the print width of the report to the parent report's width.
        Me.PrintWidth = m_printWidth

        ' Calculate the control width for lab tests.
        ' Control to right will have a spacing of ".0006944444612599909" between that exists from left to right.
        Me.m_controlWidth = (Me.PrintWidth - Me.txtRateAssumption.Width - Me.txtRateAssumption.Left) / (m_labTestCt) - 0.02083333395421505!

        ' Calculate the left of the first lab test control.
        iTotalSizeOfBusinessRecommendationTextBox = Me.txtRateAssumption.Left + Me.txtRateAssumption.Width + 0.0006944444612599909!

        ' Data columns start just past the caption column's right edge. Each column is the
        ' remaining width divided by the section count, less 0.0208 inch. For example, 6 inches
        ' left over across 3 sections gives columns of about 1.979 inch. Stepping each column by
        ' its width plus a 0.000694 inch gap then fits all of them inside PrintWidth.
        SetUpHeaderAndDetailFields(Me.m_controlWidth, iTotalSizeOfBusinessRecommendationTextBox)

        SetupDataCollection()

        ' set the collection for reading and writing to the Data source
        m_reportRowCollection.initRow()
    End Sub

    Private Sub rptNutrientRateAssum_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        ' setup the fields for the data
        Fields.Add("RateAssumption")

        Dim idx = 0
        For idx = 0 To m_labTestCt - 1
            ' These names must match the DataField set in AddField and the names FetchData writes
            ' to. All three build them as m_fieldName plus the zero-based column index.
            Fields.Add(m_fieldName & idx)
        Next
    End Sub

    Private Sub rptNutrientRateAssum_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' if there is one more row, get it.
        m_reportRow = m_reportRowCollection.nextRow()

        ' if there are no more rows to put into the detail section then set the eof value to true.
        If Me.m_reportRow Is Nothing Then
            ' Once the rows run out, setting EOF ends the detail section. Each earlier call prints
            ' one caption row.
            eArgs.EOF = True
        Else
            eArgs.EOF = False
            Me.Fields("RateAssumption").Value = Me.m_reportRow.rowCaption
            Dim iLabIdx = 0
            For iLabIdx = 0 To Me.m_labTestCt - 1
                ' Row cells are indexed by the same column index as the fields. The collection was
                ' created with m_labTestCt cells per row.
                Me.Fields(Me.m_fieldName & iLabIdx).Value = Me.m_reportRow.rowCells(iLabIdx).cellValue
            Next
        End If
    End Sub

    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        ' make the height of the textbox consistant with the detail section
        For Each txtBox As DataDynamics.ActiveReports.TextBox In Me.Detail.Controls
            ' The loop casts every Detail control to TextBox, so adding any other control type to
            ' this section would throw at print time. Stretching every box to the section height
            ' keeps the borders level when a CanGrow cell wraps onto more lines.
            txtBox.Height = Me.Detail.Height
        Next
    End Sub

    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim sTitle As String
        Dim objEval As Recommendation.localRecommendationEvaluation

        ' for each labTest add the evaluation  fields to the detail section, the controls for the business Recommendation and cell total
        For idx As Integer = 0 To Me.m_labTestCt - 1

            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            sTitle = ""
            If objEval IsNot Nothing Then
                sTitle = objEval.PaddockSection.PaddockSectionName
            End If

            AddField(Me.m_fieldName & idx, sTitle, _pLeft)

            ' This step must use the same gap as the first-column offset in ReportStart, or the
            ' columns will drift out of line.
            _pLeft = _pLeft + _pWidth + 0.0006944444612599909
        Next
    End Sub

    ' Helper method to set field properties
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pLeft As Double)

        ' Add the control to the detail section
        Dim oTextBox As New DataDynamics.ActiveReports.TextBox()

        Me.Detail.Controls.Add(oTextBox)

        With oTextBox
            .Name = "txt" & sFieldName

            ' clear the field text
            .Text = ""

            ' set the field's data binding
            .DataField = sFieldName
            ' Using the caption's top and height keeps each row's borders on one straight line.
            .Top = Me.txtRateAssumption.Top
            ' set the left to the incoming left value
            .Left = CSng(_pLeft)
            ' use the passed in label height to ensure that all the labels are the same height 
            ' so the line is straight.
            .Height = Me.txtRateAssumption.Height
            ' set the widths to the calculated width
            .Width = CSng(Me.m_controlWidth)
            ' align the text to the right
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            'vertical align the text to the center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            ' set the growth constraints.
            .CanGrow = True
            ' CanGrow with MultiLine lets a long value wrap onto more lines instead of being cut
            ' off. CanShrink is off so short cells never end up lower than the caption cell.
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.txtRateAssumption.Font, System.Drawing.FontStyle.Regular)

            ' set solid borders on the control.
            .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        End With

        Dim oHeader As New DataDynamics.ActiveReports.TextBox()
        Me.ReportHeader.Controls.Add(oHeader)

        With oHeader
            .Name = "hdr" & sFieldName
            .Text = sFieldDscr

            ' column header placed below the title, above the matching detail field
            .Top = Me.txtLabTestTitle.Top + Me.txtLabTestTitle.Height
            .Left = CSng(_pLeft)
            .Height = Me.txtRateAssumption.Height
            .Width = CSng(Me.m_controlWidth)

            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = True
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.txtRateAssumption.Font, System.Drawing.FontStyle.Bold)
        End With

        ' increment the left value for the next Lab Test.
        _pLeft = _pLeft + m_controlWidth
    End Sub

    ''' <summary>
    ''' Rows are added in print order. A cell is only written when its evaluation and model both
    ''' exist.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim idx = 0

        Dim objEval As Recommendation.localRecommendationEvaluation

        Dim oReportRow As ReportRow = Me.m_reportRowCollection.addRow("Crop Value ($/t)", False)
        Dim oAdvPU0BacreCropID As Object
        Dim oValue As Object
        For idx = 0 To Me.m_labTestCt - 1
            oValue = Nothing
            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            If objEval IsNot Nothing Then
                If objEval.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    oAdvPU0BacreCropID = objEval.Extra.EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                    ' Crop IDs 6, 7 and 8 leave this row blank and show Price under "Pasture
                    ' value" instead. All other IDs do the reverse, so each section's price
                    ' appears in only one of the two rows.
                    Select Case CType(oAdvPU0BacreCropID, clsBSN.CropTypes)
                        Case 6, 7, 8
                            oValue = ""
                        Case Else
                            oValue = objEval.Extra.EvaluationModelCSBPBNSSoil.Price
                    End Select
                End If
            End If
            ' Appending "" turns a Nothing value into an empty string, so a missing evaluation or
            ' model prints as a blank cell.
            oReportRow.rowCells(idx).cellValue = oValue & ""
        Next

        oReportRow = Me.m_reportRowCollection.addRow("Pasture value ($/t)", False)
        Dim oAdvPU0BacreCropID1 As Object
        Dim oValue1 As Object
        For idx = 0 To Me.m_labTestCt - 1
            oValue1 = Nothing
            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            If objEval IsNot Nothing Then
                If objEval.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    oAdvPU0BacreCropID1 = objEval.Extra.EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                    Select Case CType(oAdvPU0BacreCropID1, clsBSN.CropTypes)
                        Case 6, 7, 8
                            oValue1 = objEval.Extra.EvaluationModelCSBPBNSSoil.Price
                        Case Else
                            oValue1 = ""
                    End Select
                End If
            End If
            oReportRow.rowCells(idx).cellValue = oValue1 & ""
        Next

        oReportRow = Me.m_reportRowCollection.addRow("Nitrogen cost ($/kg)", False)
        For idx = 0 To Me.m_labTestCt - 1
            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            If objEval IsNot Nothing Then
                If objEval.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    oReportRow.rowCells(idx).cellValue = Convert.ToString(objEval.Extra.EvaluationModelCSBPBNSSoil.NkgCost)
                End If
            End If
        Next

        oReportRow = Me.m_reportRowCollection.addRow("Phosphorus cost ($/kg)", False)
        For idx = 0 To Me.m_labTestCt - 1
            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            If objEval IsNot Nothing Then
                If objEval.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    oReportRow.rowCells(idx).cellValue = Convert.ToString(objEval.Extra.EvaluationModelCSBPBNSSoil.PkgCost)
                End If
            End If
        Next

        oReportRow = Me.m_reportRowCollection.addRow("Potassium cost ($/kg)", False)
        ' set each evaluation's values.
        For idx = 0 To Me.m_labTestCt - 1
            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            If objEval IsNot Nothing Then
                If objEval.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    oReportRow.rowCells(idx).cellValue = Convert.ToString(objEval.Extra.EvaluationModelCSBPBNSSoil.KkgCost)
                End If
            End If
        Next

        oReportRow = Me.m_reportRowCollection.addRow("Interest Rate (%)", False)
        For idx = 0 To Me.m_labTestCt - 1
            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            If objEval IsNot Nothing Then
                If objEval.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    oReportRow.rowCells(idx).cellValue = Convert.ToString(objEval.Extra.EvaluationModelCSBPBNSSoil.InterestRate)
                End If
            End If
        Next

        oReportRow = Me.m_reportRowCollection.addRow("Period of borrowings (months)", False)
        ' set each evaluation's values.
        For idx = 0 To Me.m_labTestCt - 1
            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            If objEval IsNot Nothing Then
                With objEval.Extra
                    If .EvaluationModelCSBPBNSSoil IsNot Nothing Then
                        oReportRow.rowCells(idx).cellValue = CStr(.EvaluationModelCSBPBNSSoil.LoanMonths) & ""
                    End If
                End With
            End If
        Next

        oReportRow = Me.m_reportRowCollection.addRow("Anticipated legume in pasture (%)", False)
        ' set each evaluation's values.
        For idx = 0 To Me.m_labTestCt - 1
            objEval = Me.m_localRecommendation.localRecommendationEvaluationCollection(idx)
            If objEval IsNot Nothing Then
                With objEval.Extra
                    If .EvaluationModelCSBPBNSSoil IsNot Nothing Then
                        ' There is no Case Else, so cells for any other crop ID are never written. The
                        ' legume share therefore appears only for IDs 6, 7 and 8, the same IDs the
                        ' "Pasture value" row uses.
                        Select Case .EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                            Case 6, 7, 8
                                oReportRow.rowCells(idx).cellValue = CStr(.EvaluationModelCSBPBNSSoil.advPU0PastureLegumePercent) & ""
                        End Select
                    End If
                End With
            End If
        Next
    End Sub
End Class
