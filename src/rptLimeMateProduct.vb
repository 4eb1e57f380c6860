''' <summary>
''' Builds a side-by-side comparison of two lime products, showing particle-size bands, neutralising
''' values and costs, from the soil-amendment model held by the first evaluation in the supplied
''' collection. The constructor only stores references. ReportStart sets the page width, positions
''' the header controls, creates six equal detail text boxes and fills a ReportRowCollection with
''' every row in advance. DataInitialize registers the fields those text boxes bind to, and
''' FetchData then copies one stored row per detail band until nextRow returns Nothing. FetchData
''' saves each row in m_reportRow, which Detail1_Format later reads to choose bold or regular text.
''' </summary>
Public Class rptLimeMateProduct
    Inherits DataDynamics.ActiveReports.ActiveReport3
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    Private m_scenario As Integer
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
    Private m_localRecommendationSoilMate As Recommendation.localRecommendationSoilMate
    Private m_evaluationModelSMSoilAmendments As EvaluationModel.EvaluationModelSMSoilAmendments
    ''' <summary>
    ''' Page width passed in by the caller; ReportStart applies it before layout, because the detail
    ''' column width is derived from PrintWidth.
    ''' </summary>
    Private m_printWidth As Single = 0

    ''' <summary>
    ''' Prefix for the names of the generated detail text boxes, giving names such as text_Column_0.
    ''' </summary>
    Const m_text As String = "text_"
    ''' <summary>
    ''' Prefix for the bound data fields Column_0 to Column_5; DataInitialize, FetchData and
    ''' AddField must all build the same names.
    ''' </summary>
    Const m_fieldName As String = "Column_"
    ''' <summary>
    ''' Three columns per product: columns 0 to 2 belong to the first product and columns 3 to 5 to
    ''' the second.
    ''' </summary>
    Const m_columnCount As Integer = 6

    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' Row most recently returned by FetchData; Detail1_Format reads it to pick the font for the
    ''' same band.
    ''' </summary>
    Private m_reportRow As ReportRow = Nothing
    Private m_dataUtil As New Data.DataUtil

    ''' <summary>
    ''' The collection must hold at least one evaluation, because element 0 supplies both the
    ''' evaluation and the soil-amendment model that all report values come from.
    ''' </summary>
    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer,
                   ByVal PrintWidth As Single)
        MyBase.New()

        InitializeComponent()
        Me.m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        Me.m_scenario = scenario
        Me.m_localRecommendation = Me.m_localRecommendationEvaluationCollection.localRecommendation
        Me.m_localRecommendationSoilMate = Me.m_localRecommendation.localRecommendationSoilMate
        Me.m_localRecommendationEvaluation = Me.m_localRecommendationEvaluationCollection(0)

        Me.m_evaluationModelSMSoilAmendments = Me.m_localRecommendationEvaluationCollection(0).Extra.EvaluationModelSMSoilAmendments
        Me.m_printWidth = PrintWidth

    End Sub

    Private Sub rptLimeMateProduct_ReportStart(sender As System.Object, e As System.EventArgs) Handles MyBase.ReportStart
        Me.Document.Printer.PrinterName = ""
        Me.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4
        ' This must run before SetUpHeaderAndDetailFields, which divides the width remaining after
        ' the description column by m_columnCount.
        Me.PrintWidth = m_printWidth
        SetUpHeaderAndDetailFields()
        ' SetUpHeaderAndDetailFields creates m_reportRowCollection, so it must be called before
        ' SetupDataCollection adds rows to it.
        SetupDataCollection()

        ' A product name replaces the header box's existing text only when it is not blank.
        If Not Data.DataUtil.isBlank(Me.m_localRecommendationSoilMate.Lime_ProductName) Then
            Me.text_Product1.Text = Me.m_localRecommendationSoilMate.Lime_ProductName
        End If
        If Not Data.DataUtil.isBlank(Me.m_localRecommendationSoilMate.Lime_ProductName2) Then
            Me.text_Product2.Text = Me.m_localRecommendationSoilMate.Lime_ProductName2
        End If

        ' Called after every row has been added and before FetchData begins calling nextRow.
        Me.m_reportRowCollection.initRow()
    End Sub

    ''' <summary>
    ''' RowDesc binds to the designer's text_RowDesc. The Column_ fields bind to the text boxes that
    ''' AddField creates with matching DataField values.
    ''' </summary>
    Private Sub rptLimeMateProduct_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        Me.Fields.Add("RowDesc")

        For i As Integer = 0 To m_columnCount - 1
            Me.Fields.Add(m_fieldName & i)
        Next

    End Sub


    ''' <summary>
    ''' Ends the report when nextRow returns Nothing. Otherwise it copies the row caption and cells
    ''' 0 to 5, so every row needs six cells; each PopulateCells call in SetupDataCollection
    ''' supplies six values.
    ''' </summary>
    Private Sub rptLimeMateProduct_FetchData(sender As Object, eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData
        m_reportRow = m_reportRowCollection.nextRow
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False
            Me.Fields("RowDesc").Value = m_reportRow.rowCaption
            For col As Integer = 0 To m_columnCount - 1
                Me.Fields(m_fieldName & col).Value = m_reportRow.rowCells(col).cellValue
            Next
        End If
    End Sub

    ''' <summary>
    ''' The font is replaced on every control in the detail band, including text_RowDesc, so a bold
    ''' row does not carry its style into the following regular row.
    ''' </summary>
    Private Sub Detail1_Format(sender As System.Object, e As System.EventArgs) Handles Detail1.Format
        Dim contr As DataDynamics.ActiveReports.TextBox
        For Each contr In Me.Detail1.Controls
            If Me.m_reportRow.boldRow Then
                contr.Font = New Font(contr.Font, FontStyle.Bold)
            Else
                contr.Font = New Font(contr.Font, FontStyle.Regular)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Gives every cell the section's height so cell borders line up when CanGrow has made one
    ''' wrapped cell taller than its neighbours.
    ''' </summary>
    Private Sub Detail1_BeforePrint(sender As Object, e As System.EventArgs) Handles Detail1.BeforePrint
        Dim contr As DataDynamics.ActiveReports.TextBox
        For Each contr In Me.Detail1.Controls
            contr.Height = Me.Detail1.Height
        Next contr
    End Sub

    ''' <summary>
    ''' Sets the description and both product-name boxes to the taller product box's height so their
    ''' borders end at the same line.
    ''' </summary>
    Private Sub ReportHeader1_BeforePrint(sender As Object, e As System.EventArgs) Handles ReportHeader1.BeforePrint
        'bring sections/Product Names to correct height
        Dim height As Single = Math.Max(Me.text_Product1.Height, Me.text_Product2.Height)
        Me.text_Description.Height = height
        Me.text_Product1.Height = height
        Me.text_Product2.Height = height
    End Sub

    ''' <summary>
    ''' Keeps text_RowDesc at its designer width and splits the remaining width into six equal
    ''' columns. Example: PrintWidth 7.5 and RowDesc width 1.5 give contWidth (7.5 - 1.5) / 6 = 1.0.
    ''' Each product header is then 3.0 wide, at 1.5 and 4.5, and the detail columns start at 1.5,
    ''' 2.5 and so on up to 6.5.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields()

        Dim contWidth As Single = 0
        Dim posLeft As Single = 0

        Me.text_ProductComparison.Left = posLeft
        Me.text_ProductComparison.Width = Me.text_RowDesc.Width
        Me.text_ProductComparison.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_ProductComparison.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_ProductComparison.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid + DataDynamics.ActiveReports.BorderLineStyle.Dot

        Me.text_Description.Left = posLeft
        Me.text_Description.Width = Me.text_RowDesc.Width
        Me.text_Description.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Description.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Description.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid + DataDynamics.ActiveReports.BorderLineStyle.Dot

        'label that's longest
        Me.text_RowDesc.Left = posLeft
        Me.text_RowDesc.Top = 0
        Me.text_RowDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_RowDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid + DataDynamics.ActiveReports.BorderLineStyle.Dot
        ' posLeft becomes the right edge of the description column, where the product headers and
        ' the first detail column start.
        posLeft = Me.text_RowDesc.Left + Me.text_RowDesc.Width

        contWidth = (Me.PrintWidth - posLeft) / m_columnCount
        m_reportRowCollection = New ReportRowCollection(m_columnCount)

        Me.text_selectedProduct.Left = posLeft
        Me.text_selectedProduct.Width = contWidth * 3
        Me.text_selectedProduct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_selectedProduct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_selectedProduct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        Me.text_Product1.Left = posLeft
        Me.text_Product1.Width = contWidth * 3
        Me.text_Product1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Product1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Product1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        ' The second product header starts where the first ends, above columns 3 to 5.
        Me.text_Product2.Left = posLeft + Me.text_Product1.Width
        Me.text_Product2.Width = Me.text_Product1.Width
        Me.text_Product2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Product2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.text_Product2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        ' A grey background marks the first product's three columns.
        For col As Integer = 0 To 2
            AddField(m_fieldName & col, posLeft, contWidth, Color.LightGray)
            posLeft += contWidth
        Next

        ' The second product's columns keep a transparent background.
        For col As Integer = 3 To m_columnCount - 1
            AddField(m_fieldName & col, posLeft, contWidth, Color.Transparent)
            posLeft += contWidth
        Next

        Me.text_RowDesc.BringToFront()

    End Sub

    ''' <summary>
    ''' Adds one bound detail cell. It takes its top, height and base font from text_RowDesc so
    ''' every cell in a row lines up with the caption. CanGrow and MultiLine allow long values to
    ''' wrap, and Detail1_BeforePrint then evens out the heights.
    ''' </summary>
    Private Sub AddField(ByVal FieldName As String, ByVal PosLeft As Double, ByVal ControlWidth As Single, ByVal BackColor As Color)
        Dim t As New DataDynamics.ActiveReports.TextBox()
        Me.Detail1.Controls.Add(t)

        With t
            .Name = m_text & FieldName
            .Text = ""
            .DataField = FieldName

            .Top = Me.text_RowDesc.Top
            .Left = PosLeft
            .Height = Me.text_RowDesc.Height
            .Width = ControlWidth
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center

            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False

            .MultiLine = True
            .BackColor = BackColor

            .Font = New Font(Me.text_RowDesc.Font, FontStyle.Regular)
            .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        End With

    End Sub

    ''' <summary>
    ''' Builds every row before printing. First comes a bold heading row, then five particle-size
    ''' bands read from indices 1 to 5, a bold total and four cost rows. In every row the first
    ''' three cells come from LimeMateCosting and the last three from LimeMateCosting2.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim reportRow As ReportRow
        'title

        reportRow = m_reportRowCollection.addRow("Particle Size (mm)", True)
        reportRow.boldRow = True
        reportRow.PopulateCells("% of Product", "Neutralising Value (%)", "Effective NV", _
                                "% of Product", "Neutralising Value (%)", "Effective NV")

        With Me.m_evaluationModelSMSoilAmendments.LimeMateCosting
            Dim limeMateCosting2 As EvaluationModel.LimeMateCosting = Me.m_evaluationModelSMSoilAmendments.LimeMateCosting2

            reportRow = m_reportRowCollection.addRow("0.000-0.125", True)
            reportRow.PopulateCells(.ParticleSize(1), .RangeNVText(1), .RangeENVText(1), _
                                    limeMateCosting2.ParticleSize(1), limeMateCosting2.RangeNVText(1), limeMateCosting2.RangeENVText(1))

            reportRow = m_reportRowCollection.addRow("0.125-0.250", True)
            reportRow.PopulateCells(.ParticleSize(2), .RangeNVText(2), .RangeENVText(2), _
                                    limeMateCosting2.ParticleSize(2), limeMateCosting2.RangeNVText(2), limeMateCosting2.RangeENVText(2))

            reportRow = m_reportRowCollection.addRow("0.250-0.500", True)
            reportRow.PopulateCells(.ParticleSize(3), .RangeNVText(3), .RangeENVText(3), _
                                    limeMateCosting2.ParticleSize(3), limeMateCosting2.RangeNVText(3), limeMateCosting2.RangeENVText(3))

            reportRow = m_reportRowCollection.addRow("0.500-1.000", True)
            reportRow.PopulateCells(.ParticleSize(4), .RangeNVText(4), .RangeENVText(4), _
                                    limeMateCosting2.ParticleSize(4), limeMateCosting2.RangeNVText(4), limeMateCosting2.RangeENVText(4))

            reportRow = m_reportRowCollection.addRow("above 1.000", True)
            reportRow.PopulateCells(.ParticleSize(5), .RangeNVText(5), .RangeENVText(5), _
                                    limeMateCosting2.ParticleSize(5), limeMateCosting2.RangeNVText(5), limeMateCosting2.RangeENVText(5))

            reportRow = m_reportRowCollection.addRow("Total", True)
            reportRow.boldRow = True
            ' The neutralising-value column is left empty on the total row; only the percentage
            ' and effective-NV totals are shown.
            reportRow.PopulateCells(.RangeTotalPcntText, "", .RangeTotalENVText, _
                                    limeMateCosting2.RangeTotalPcntText, "", limeMateCosting2.RangeTotalENVText)

            reportRow = m_reportRowCollection.addRow("Lime Product Cost ($/t)", True)
            ' Format "0" shows the cost rounded to a whole number, so 45.6 appears as 46.
            reportRow.PopulateCells(.ProductCost.ToString("0"), "", "", _
                                    limeMateCosting2.ProductCost.ToString("0"), "", "")

            reportRow = m_reportRowCollection.addRow("Lime Delivery Cost ($/t)", True)
            reportRow.PopulateCells(.DeliveryCost.ToString("0"), "", "", _
                                    limeMateCosting2.DeliveryCost.ToString("0"), "", "")

            reportRow = m_reportRowCollection.addRow("Lime Spread Cost ($/t)", True)
            reportRow.PopulateCells(.SpreadCost.ToString("0"), "", "", _
                                    limeMateCosting2.SpreadCost.ToString("0"), "", "")

            reportRow = m_reportRowCollection.addRow("Relative Lime Cost ($/t)", True)
            reportRow.PopulateCells(.RelativeCostText, "", "", _
                                    limeMateCosting2.RelativeCostText, "", "")
        End With

    End Sub

End Class
