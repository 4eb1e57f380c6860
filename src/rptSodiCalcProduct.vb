' Builds a three-column soil amendment comparison report with ActiveReports: gypsum, lime and a
' lime+gypsum mix, each shown as a label, value and unit cell group with a cost total under its
' header. The constructor takes the amendment model and SoilMate settings from the first
' evaluation in the collection. ReportStart then lays out the header and detail controls, settles
' which product leads in the first column, and fills a ReportRowCollection with nine strings per
' row. FetchData pulls one row at a time into the Column_0 to Column_8 fields, and Detail1_Format
' reads that same current row to shade and bold its cells.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.ComponentModel

Public Class rptSodiCalcProduct

    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Private m_scenario As Int32
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
    Private m_evaluationModelSMSoilAmendments As EvaluationModel.EvaluationModelSMSoilAmendments
    ''' <summary>
    ''' Product placed in the first column. It is set in SetUpHeaderAndDetailFields and read by
    ''' PopulateCells, so it must be settled before any rows are filled.
    ''' </summary>
    Private m_sodiCalcProduct As Recommendation.localRecommendationSoilMate.SodiCalcProducts
    Private m_printWidth As Single = 0.0F

    ''' <summary>
    ''' Joined with m_fieldName and a column index to name the generated detail boxes, e.g.
    ''' "text_Column_4"; Detail1_Format looks the controls up by that name.
    ''' </summary>
    Const m_text As String = "text_"
    Const m_fieldName As String = "Column_"
    ''' <summary>
    ''' Nine detail columns: three groups of label, value and unit, one group under each product
    ''' header.
    ''' </summary>
    Const m_columnCount As Integer = 9
    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' Row most recently returned by FetchData. Detail1_Format styles the controls from this same
    ''' row, so it must be set before each detail section is formatted.
    ''' </summary>
    Private m_reportRow As ReportRow = Nothing
    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationCollection As SoilMate.Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer, ByVal PrintWidth As Single)

        ' This call is required by the ActiveReports Designer.
        InitializeComponent()

        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
        ' Item(0) is read without a check, so the collection must hold at least one evaluation;
        ' all costs and rates shown come from that first evaluation's amendment model.
        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection.Item(0)
        m_evaluationModelSMSoilAmendments = m_localRecommendationEvaluationCollection.Item(0).Extra.EvaluationModelSMSoilAmendments

        m_printWidth = PrintWidth

    End Sub

    Private Sub rptSodiCalcProduct_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        Me.Document.Printer.PrinterName = ""
        Me.Document.Printer.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PrintWidth = m_printWidth

        ' Order matters: SetUpHeaderAndDetailFields creates m_reportRowCollection and fixes
        ' m_sodiCalcProduct, both of which SetupDataCollection needs. initRow is then called
        ' before the first FetchData calls nextRow.
        SetUpHeaderAndDetailFields()
        SetupDataCollection()
        m_reportRowCollection.initRow()

    End Sub

    Private Sub rptSodiCalcProduct_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        ' Registers the bound fields; the names Column_0 to Column_8 match the DataField that
        ' AddField sets on each generated text box.
        Fields.Add("RowDesc")
        For ii As Integer = 0 To m_columnCount - 1
            Fields.Add(m_fieldName & CStr(ii))
        Next
    End Sub

    Private Sub rptSodiCalcProduct_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData
        m_reportRow = m_reportRowCollection.nextRow
        ' A Nothing row from nextRow ends the report; otherwise each of the nine cell values is
        ' copied into its field.
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False
            For ii As Integer = 0 To m_columnCount - 1
                Select Case ii
                    ' Columns 2, 5 and 8 are the left-aligned unit cells of each group; the
                    ' leading space keeps the unit text off the value beside it.
                    Case 2, 5, 8
                        Me.Fields(m_fieldName & CStr(ii)).Value = " " + m_reportRow.rowCells(ii).cellValue
                    Case Else
                        Me.Fields(m_fieldName & CStr(ii)).Value = m_reportRow.rowCells(ii).cellValue
                End Select
            Next

        End If

    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format

        Dim ctlTextBox As DataDynamics.ActiveReports.TextBox

        For ii As Integer = 0 To m_columnCount - 1
            ' Finds the box by the name AddField gave it. Cells flagged cellBGWhite get no fill
            ' and the others turn light gray, which is how the chosen product's column is shaded.
            ctlTextBox = CType(Me.Detail1.Controls("text_Column_" & CStr(ii)), DataDynamics.ActiveReports.TextBox)

            If m_reportRow.rowCells(ii).cellBGWhite = True Then
                ctlTextBox.BackColor = System.Drawing.Color.Transparent
            Else
                ctlTextBox.BackColor = System.Drawing.Color.LightGray
            End If
        Next

        ' Boldness is set per row and applies to every control in the detail section, including
        ' text_RowDesc. The font is rebuilt on each row because consecutive rows can differ.
        For Each ctlTextBox In Me.Detail1.Controls

            If m_reportRow.boldRow Then
                ctlTextBox.Font = New System.Drawing.Font(ctlTextBox.Font, System.Drawing.FontStyle.Bold)
            Else
                ctlTextBox.Font = New System.Drawing.Font(ctlTextBox.Font, System.Drawing.FontStyle.Regular)
            End If
        Next

    End Sub

    Private Sub Detail1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.BeforePrint

        Dim textControl As DataDynamics.ActiveReports.TextBox

        ' Text boxes can grow, so one cell's wrapped text may make the section taller; stretching
        ' every box to the section height keeps the borders and shading of a row even.
        For Each textControl In Detail1.Controls
            textControl.Height = Detail1.Height
        Next

    End Sub

    Private Sub ReportHeader1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader1.BeforePrint

        Dim MaxHeight As Single

        ' The three header titles all take the tallest one's height, so their bordered boxes line
        ' up.
        MaxHeight = Math.Max(text_Column2.Height, text_Column1.Height)
        MaxHeight = Math.Max(MaxHeight, text_Column3.Height)

        text_Column1.Height = MaxHeight
        text_Column2.Height = MaxHeight
        text_Column3.Height = MaxHeight

    End Sub

    Private Sub SetUpHeaderAndDetailFields()

        Dim columnWidth As Double
        Dim posLeft As Double

        ' Splits the print width into three equal product columns less a small margin, starting
        ' just right of the left edge. Example: a print width of 7.5 gives columns of 2.5 -
        ' 0.004166667 = 2.495833333, so the third column ends near 0.0021 + 7.4875 = 7.4896.
        columnWidth = (Me.PrintWidth / 3) - 0.004166667F
        posLeft = 0.0020833334419876337

        ' Must exist before SetupDataCollection adds rows to it.
        m_reportRowCollection = New ReportRowCollection(m_columnCount)

        'Default
        text_SelectedProduct.Left = CSng(posLeft)
        text_SelectedProduct.Width = CSng(columnWidth)
        ' Only the first column draws a left border and each column draws its right one, so
        ' adjacent boxes share a single line instead of drawing two.
        text_SelectedProduct.Border.TopStyle = BorderLineStyle.Solid
        text_SelectedProduct.Border.LeftStyle = BorderLineStyle.Solid
        text_SelectedProduct.Border.RightStyle = BorderLineStyle.Solid

        ''Column 1
        text_Column1.Left = CSng(posLeft)
        text_Column1.Width = CSng(columnWidth)
        text_Column1.Border.TopStyle = BorderLineStyle.Solid
        text_Column1.Border.BottomStyle = BorderLineStyle.Solid
        text_Column1.Border.LeftStyle = BorderLineStyle.Solid
        text_Column1.Border.RightStyle = BorderLineStyle.Solid

        text_Column1_total.Left = CSng(posLeft)
        text_Column1_total.Width = CSng(columnWidth)
        text_Column1_total.Border.BottomStyle = BorderLineStyle.Solid
        text_Column1_total.Border.LeftStyle = BorderLineStyle.Solid
        text_Column1_total.Border.RightStyle = BorderLineStyle.Solid

        posLeft = posLeft + columnWidth

        ''Column 2
        text_Column2.Left = CSng(posLeft)
        text_Column2.Width = CSng(columnWidth)
        text_Column2.Border.TopStyle = BorderLineStyle.Solid
        text_Column2.Border.BottomStyle = BorderLineStyle.Solid
        text_Column2.Border.RightStyle = BorderLineStyle.Solid

        text_Column2_total.Left = CSng(posLeft)
        text_Column2_total.Width = CSng(columnWidth)
        text_Column2_total.Border.BottomStyle = BorderLineStyle.Solid
        text_Column2_total.Border.RightStyle = BorderLineStyle.Solid

        posLeft = posLeft + columnWidth

        ''Column 3
        text_Column3.Left = CSng(posLeft)
        text_Column3.Width = CSng(columnWidth)
        text_Column3.Border.TopStyle = BorderLineStyle.Solid
        text_Column3.Border.BottomStyle = BorderLineStyle.Solid
        text_Column3.Border.RightStyle = BorderLineStyle.Solid


        text_Column3_total.Left = CSng(posLeft)
        text_Column3_total.Width = CSng(columnWidth)
        text_Column3_total.Border.BottomStyle = BorderLineStyle.Solid
        text_Column3_total.Border.RightStyle = BorderLineStyle.Solid

        ''Detail column
        posLeft = 0.0020833334419876337

        ' ii takes 0, 3 and 6, and each AddField call creates three boxes, giving the nine detail
        ' columns under the three header columns.
        For ii As Integer = 0 To m_columnCount - 1 Step 3

            AddField(m_fieldName, ii, posLeft, columnWidth)
            posLeft = posLeft + columnWidth

        Next

        ' A chosen product leads, and its banner and first column header and total turn gray. With
        ' none, Gypsum leads, the banner is hidden and the header shrinks by the gap between the
        ' banner top and the column titles, so no blank band remains.
        If m_localRecommendationSoilMate.SodiCalcProduct.HasValue Then

            m_sodiCalcProduct = m_localRecommendationSoilMate.SodiCalcProduct.Value
            Me.text_SelectedProduct.BackColor = Color.LightGray
            Me.text_Column1.BackColor = Color.LightGray
            Me.text_Column1_total.BackColor = Color.LightGray

        Else
            m_sodiCalcProduct = Recommendation.localRecommendationSoilMate.SodiCalcProducts.Gypsum
            Me.text_SelectedProduct.Visible = False
            Me.ReportHeader1.Height = Me.ReportHeader1.Height - (Me.text_Column1.Top - Me.text_SelectedProduct.Top)

        End If

        ' The leading product always sits in column 1 and its cost goes in the first total. The
        ' order of the other two columns here must match the cell order PopulateCells produces for
        ' the same product.
        Select Case m_sodiCalcProduct
            Case Recommendation.localRecommendationSoilMate.SodiCalcProducts.Lime
                Me.text_Column1.Text = "LIME (pH(CaCl2)<5.0)"
                Me.text_Column2.Text = "GYPSUM (pH(CaCl2)>6.5)"
                Me.text_Column3.Text = "LIME+GYPSUM (pH(CaCl2)5.0-6.5)"
                Me.text_Column1_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostLime_SodiCalc.ToString("0.00")
                Me.text_Column2_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostGypsum_SodiCalc.ToString("0.00")
                Me.text_Column3_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostArea_SodiCalc.ToString("0.00")

            Case Recommendation.localRecommendationSoilMate.SodiCalcProducts.LimeGypsum
                Me.text_Column1.Text = "LIME+GYPSUM (pH(CaCl2)5.0-6.5)"
                Me.text_Column2.Text = "GYPSUM (pH(CaCl2)>6.5)"
                Me.text_Column3.Text = "LIME (pH(CaCl2)<5.0)"
                Me.text_Column1_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostArea_SodiCalc.ToString("0.00")
                Me.text_Column2_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostGypsum_SodiCalc.ToString("0.00")
                Me.text_Column3_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostLime_SodiCalc.ToString("0.00")

            Case Else
                ' Any value other than Lime or LimeGypsum is treated as Gypsum, so PopulateCells
                ' keeps the cells in their given order.
                m_sodiCalcProduct = Recommendation.localRecommendationSoilMate.SodiCalcProducts.Gypsum
                Me.text_Column1.Text = "GYPSUM (pH(CaCl2)>6.5)"
                Me.text_Column2.Text = "LIME (pH(CaCl2)<5.0)"
                Me.text_Column3.Text = "LIME+GYPSUM (pH(CaCl2)5.0-6.5)"
                Me.text_Column1_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostGypsum_SodiCalc.ToString("0.00")
                Me.text_Column2_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostLime_SodiCalc.ToString("0.00")
                Me.text_Column3_total.Text = "Cost $/ha: " & m_evaluationModelSMSoilAmendments.CostArea_SodiCalc.ToString("0.00")

        End Select

    End Sub

    Private Sub AddField(ByVal FieldName As String, ByVal Index As Integer, ByVal PosLeft As Double, ByVal ControlWidth As Double)

        ''3 column per group
        ''One for key
        ''Two for value
        Dim columnInner As Double
        Dim columnValue As Double
        ' Each group is split 3:1:1 into a wide left-aligned label, a centered value and a
        ' left-aligned unit. Example: a group width of 2.5 gives a label of 1.5 and value and unit
        ' boxes of 0.5 each.
        columnInner = ControlWidth / 5
        columnValue = ControlWidth - columnInner - columnInner

        Dim textControl As DataDynamics.ActiveReports.TextBox
        textControl = New DataDynamics.ActiveReports.TextBox

        Me.Detail1.Controls.Add(textControl)
        With textControl
            ' Name and DataField follow the "text_Column_N" and "Column_N" pattern that
            ' Detail1_Format and DataInitialize rely on.
            .Name = m_text + FieldName + Index.ToString
            .Text = ""
            .DataField = FieldName + Index.ToString
            ' Top, height and font come from text_RowDesc, so the generated boxes sit on the same
            ' line as the designer's row control.
            .Top = Me.text_RowDesc.Top
            .Left = CSng(PosLeft)
            .Height = Me.text_RowDesc.Height
            .Width = CSng(columnValue)
            .Alignment = TextAlignment.Left
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.text_RowDesc.Font, System.Drawing.FontStyle.Regular)
            ' Only the group at index 0 draws a left border. The value box below draws only a
            ' bottom border, so label, value and unit read as one bordered group.
            If Index = 0 Then .Border.LeftStyle = BorderLineStyle.Solid
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid
        End With
        ' PosLeft is passed ByVal, so these advances only place the next box in this group; the
        ' caller moves on to the next group itself.
        PosLeft = PosLeft + columnValue
        textControl = Nothing

        textControl = New DataDynamics.ActiveReports.TextBox

        Me.Detail1.Controls.Add(textControl)
        With textControl
            .Name = m_text + FieldName + (Index + 1).ToString
            .Text = ""
            .DataField = FieldName + (Index + 1).ToString
            .Top = Me.text_RowDesc.Top
            .Left = CSng(PosLeft)
            .Height = Me.text_RowDesc.Height
            .Width = CSng(columnInner)
            .Alignment = TextAlignment.Center
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.text_RowDesc.Font, System.Drawing.FontStyle.Regular)
            .Border.BottomStyle = BorderLineStyle.Solid
        End With
        PosLeft = PosLeft + columnInner
        textControl = Nothing

        textControl = New DataDynamics.ActiveReports.TextBox

        Me.Detail1.Controls.Add(textControl)
        With textControl
            .Name = m_text + FieldName + (Index + 2).ToString
            .Text = ""
            .DataField = FieldName + (Index + 2).ToString
            .Top = Me.text_RowDesc.Top
            .Left = CSng(PosLeft)
            .Height = Me.text_RowDesc.Height
            .Width = CSng(columnInner)
            .Alignment = TextAlignment.Left
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.text_RowDesc.Font, System.Drawing.FontStyle.Regular)
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid
        End With
        PosLeft = PosLeft + columnInner
        textControl = Nothing

    End Sub

    Private Sub SetupDataCollection()

        Dim reportRow As ReportRow

        ' Each row's nine strings are given in a fixed order: gypsum label, value and unit, then
        ' lime, then the mix group. PopulateCells reorders them to match the header.
        reportRow = m_reportRowCollection.addRow("", True)
        ' Nullable rates go through PropertyValue, so a missing rate prints "-". The mix
        ' percentages are fractions scaled by 100, e.g. 0.35 shows as "35.00".
        PopulateCells(reportRow, "Commercial Gypsum", PropertyValue(m_evaluationModelSMSoilAmendments.RateGypsum_SodiCalc_Calc, "0"), "kg/ha",
                                 "Lime Rate", PropertyValue(m_evaluationModelSMSoilAmendments.RateLime_SodiCalc_Calc, "0"), "kg/ha",
                                 "Lime % Mix", (m_evaluationModelSMSoilAmendments.LimePcntMix * 100R).ToString("0.00"), "%")

        reportRow = m_reportRowCollection.addRow("", True)
        PopulateCells(reportRow, "Gypsum Purity", m_localRecommendationSoilMate.getGypsumPurity.ToString("0"), "%",
                                 "Effective Neutralising Value", m_localRecommendationSoilMate.getLimeEffectiveNeutralisingValue.ToString("0"), "%",
                                 "Gypsum % Mix", (m_evaluationModelSMSoilAmendments.GypsumPcntMix * 100R).ToString("0.00"), "%")

        reportRow = m_reportRowCollection.addRow("", True)
        PopulateCells(reportRow, "Product Cost", m_localRecommendationSoilMate.getGypsumProductCost.ToString("0"), "$/t",
                                 "Product Cost", m_localRecommendationSoilMate.getLimeProductCost.ToString("0"), "$/t",
                                 "Lime Rate", PropertyValue(m_evaluationModelSMSoilAmendments.RateLime_SodiCalc, "0"), "kg/ha")

        reportRow = m_reportRowCollection.addRow("", True)
        PopulateCells(reportRow, "Delivery Cost", m_localRecommendationSoilMate.getGypsumDeliveryCost.ToString("0"), "$/t",
                                 "Delivery Cost", m_localRecommendationSoilMate.getLimeDeliveryCost.ToString("0"), "$/t",
                                 "Gypsum Rate", PropertyValue(m_evaluationModelSMSoilAmendments.RateGypsum_SodiCalc, "0"), "kg/ha")

        reportRow = m_reportRowCollection.addRow("", True)
        PopulateCells(reportRow, "Spread Cost", m_localRecommendationSoilMate.getGypsumSpreadCost.ToString("0"), "$/t",
                                 "Spread Cost", m_localRecommendationSoilMate.getLimeSpreadCost.ToString("0"), "$/t",
                                 "Combined Product Rate", m_evaluationModelSMSoilAmendments.CombinedRate.ToString("0"), "kg/ha")

        reportRow = m_reportRowCollection.addRow("", True)
        ' The mix group has nothing to show in the last two rows, so its three cells are passed as
        ' empty strings.
        PopulateCells(reportRow, "Blend Cost", m_localRecommendationSoilMate.getGypsumBlendCost.ToString("0"), "$/t",
                                 "Total Cost", m_evaluationModelSMSoilAmendments.LimeTotalCost_SodiCalc.ToString("0"), "$/t", "", "", "")


        reportRow = m_reportRowCollection.addRow("", True)
        PopulateCells(reportRow, "Total Cost", m_evaluationModelSMSoilAmendments.GypsumTotalCost_SodiCalc.ToString("0"), "$/t",
                                 "Est Lime Efficiency", (m_evaluationModelSMSoilAmendments.EstimatedLimeEfficency * 100R).ToString("0"), "%", "", "", "")

        ' After reordering, cells 0 to 2 of every row belong to the chosen product. Clearing
        ' cellBGWhite there shades that whole column gray in Detail1_Format, matching the gray
        ' header.
        If m_localRecommendationSoilMate.SodiCalcProduct.HasValue Then

            For Each reportRow In m_reportRowCollection
                For ii As Integer = 0 To 2
                    reportRow.rowCells(ii).cellBGWhite = False
                Next
            Next

        End If

    End Sub

    ''' <summary>
    ''' Cells must hold nine strings in gypsum, lime, mix order, because the Lime and LimeGypsum
    ''' cases index 0 to 8 directly. Example: for Lime, the lime group (3 to 5) moves first and
    ''' gypsum (0 to 2) second, matching the Lime header layout. It relies on m_sodiCalcProduct
    ''' having been set in SetUpHeaderAndDetailFields.
    ''' </summary>
    Public Sub PopulateCells(ByVal ReportRow As ReportRow, ByVal ParamArray Cells() As String)

        Select Case m_sodiCalcProduct
            Case Recommendation.localRecommendationSoilMate.SodiCalcProducts.Lime
                ReportRow.PopulateCells(Cells(3), Cells(4), Cells(5), Cells(0), Cells(1), Cells(2), Cells(6), Cells(7), Cells(8))
            Case Recommendation.localRecommendationSoilMate.SodiCalcProducts.LimeGypsum
                ReportRow.PopulateCells(Cells(6), Cells(7), Cells(8), Cells(0), Cells(1), Cells(2), Cells(3), Cells(4), Cells(5))
            Case Else
                ReportRow.PopulateCells(Cells)
        End Select

    End Sub

    ''' <summary>
    ''' Formats a nullable number, or returns "-" when it has no value, so a missing result shows as
    ''' a dash rather than a blank or a zero.
    ''' </summary>
    Private Function PropertyValue(ByVal Value As Nullable(Of Double), ByVal Format As String) As String

        If Value.HasValue Then
            Return Value.Value.ToString(Format)
        Else
            Return "-"
        End If

    End Function

End Class
