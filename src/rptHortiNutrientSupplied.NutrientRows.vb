' Builds the rows of a "Nutrient Supplied" table for a horticulture recommendation report and
' prints them through ActiveReports events. When the report starts, SetupDataCollection walks the
' recommendation's blends and turns each blend's first rate and nutrient percentages into
' per-nutrient amounts. It sorts the blends by crop cycle and then by the order they were found,
' and appends one ReportRow per blend to m_reportRowCollection while adding each amount to a
' running total. FetchData then pulls one row per call into the declared fields, and Detail_Format
' copies those fields into the text boxes, blanking zeros and repeated timings. GroupFooter_Format
' prints the totals, so the collection and the totals must be filled in ReportStart before any row
' is fetched.
Imports System.Data
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptHortiNutrientSupplied
    Inherits ActiveReport3

    Private Const c_product As String = "Product"
    Private Const c_timing As String = "Timing"
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_printWidth As Single = 0.0

    Private m_reportRowCollection As ReportRowCollection

    ''' <summary>
    ''' Set by FetchData and read by Detail_Format for the same record; Nothing once the collection
    ''' is exhausted.
    ''' </summary>
    Private m_reportRow As ReportRow
    Private m_dataUtil As New Data.DataUtil

    Dim _smDB As Linq.SoilMate_LinqDataContext = New Linq.SoilMate_LinqDataContext(g_connectionString)
    Private _totalArea As Decimal = 0
    Private _myPaddockArea As Decimal = 0

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents GroupHeader As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents GroupFooter As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents text_Mo As DataDynamics.ActiveReports.TextBox
    Friend WithEvents textTiming As DataDynamics.ActiveReports.TextBox
    Friend WithEvents textProduct As DataDynamics.ActiveReports.TextBox
    Friend WithEvents textRate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_N As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_P As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_K As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_S As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Ca As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Mg As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Zn As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Cu As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Mn As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Fe As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_B As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox
    Friend WithEvents textSum_N As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Positions of the cells in a ReportRow's rowCells: the twelve nutrients take 0 to 11 and Rate
    ''' is last at 12, giving the 13 cells the collection is created with.
    ''' </summary>
    Public Enum ReportCellIndex
        N = 0
        P = 1
        K = 2
        S = 3
        Ca = 4
        Mg = 5
        Zn = 6
        Cu = 7
        Mn = 8
        Fe = 9
        Mo = 10
        B = 11
        Rate = 12
    End Enum

    ''' <summary>
    ''' NutrientID values from a blend's analysis table, matched in SetupDataCollection to pick the
    ''' NutrientRates member; an ID not listed here is ignored.
    ''' </summary>
    Public Enum ENutrients
        N = 4
        P = 6
        K = 7
        S = 5
        Ca = 8
        Mg = 9
        Zn = 2
        Cu = 1
        Mn = 11
        Fe = 10
        Mo = 12
        B = 3

    End Enum

    ''' <summary>
    ''' Amounts one blend supplies per nutrient; Nothing means the blend's analysis had no row for
    ''' that nutrient, which prints as an empty cell rather than 0.
    ''' </summary>
    Public Class NutrientRates
        Public N As Decimal? = Nothing
        Public P As Decimal? = Nothing
        Public K As Decimal? = Nothing
        Public S As Decimal? = Nothing
        Public Ca As Decimal? = Nothing
        Public Mg As Decimal? = Nothing
        Public Zn As Decimal? = Nothing
        Public Cu As Decimal? = Nothing
        Public Mn As Decimal? = Nothing
        Public Fe As Decimal? = Nothing
        Public Mo As Decimal? = Nothing
        Public B As Decimal? = Nothing
    End Class

    ''' <summary>
    ''' Carries one blend's captions, rate text and nutrient amounts from the gathering loop to the
    ''' sort, so rows can be reordered before they are added to the report.
    ''' </summary>
    Private Class myBlend
        Public ReadOnly Property SortColumn As String
            Get
                Return _mySortColumn
            End Get
        End Property
        Public Property NutrientRates() As NutrientRates
            Get
                Return _NutrientRates
            End Get
            Set(ByVal value As NutrientRates)
                _NutrientRates = value
            End Set
        End Property
        Public Property CropCycleID() As Integer
            Get
                Return _CropCycleID
            End Get
            Set(ByVal value As Integer)
                _CropCycleID = value
            End Set
        End Property

        Public Property Timing() As String
            Get
                Return _Timing
            End Get
            Set(ByVal value As String)
                _Timing = value
            End Set
        End Property

        Public Property Product() As String
            Get
                Return _Product
            End Get
            Set(ByVal value As String)
                _Product = value
            End Set
        End Property

        Public Property Rate() As String
            Get
                Return _Rate
            End Get
            Set(ByVal value As String)
                _Rate = value
            End Set
        End Property

        Public Property Application() As String
            Get
                Return _Application
            End Get
            Set(ByVal value As String)
                _Application = value
            End Set
        End Property

        Public Property Total() As String
            Get
                Return _Total
            End Get
            Set(ByVal value As String)
                _Total = value
            End Set
        End Property

        Public Property Sequence() As Integer
            Get
                Return _mySequence
            End Get
            Set(ByVal value As Integer)
                _mySequence = value
            End Set
        End Property
        Public Property Unit() As String
            Get
                Return _myUnit
            End Get
            Set(ByVal value As String)
                _myUnit = value
            End Set
        End Property


        Private _CropCycleID As Integer
        Private _Timing As String
        Private _Product As String
        Private _Rate As String
        Private _Application As String
        Private _Total As String
        Private _mySequence As Integer
        Private _mySortColumn As String
        Private _myUnit As String
        Private _NutrientRates As NutrientRates

        ''' <summary>
        ''' Sequence is the blend's position at the time it was gathered, which keeps blends that
        ''' share a crop cycle in their original order after sorting.
        ''' </summary>
        Public Sub New(ByVal myCropCycleID As Integer, ByVal myTiming As String, _
                        ByVal myProduct As String, ByVal myRate As String, ByVal myApplication As String, _
                        ByVal myTotal As String, ByVal mySequence As Integer, ByVal myUnit As String, _
                        ByVal myNutrientRateas As NutrientRates)
            _CropCycleID = myCropCycleID
            _Timing = myTiming
            _Product = myProduct
            _Rate = myRate
            _Application = myApplication
            _Total = myTotal
            _mySequence = mySequence
            _myUnit = myUnit
            _NutrientRates = myNutrientRateas
            ' The key joins the two numbers as text, each padded to 10 digits, so CropCycleID 12
            ' with Sequence 3 gives "00000000120000000003".
            _mySortColumn = _CropCycleID.ToString("D10") + _mySequence.ToString("D10") 'Used to order by CropCycleID, then Sequence.
        End Sub
    End Class

    ''' <summary>
    ''' Only stores the inputs and creates the row collection; the rows themselves are built later
    ''' in ReportStart, once the recommendation is read.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, _
                   ByVal PrintWidth As Single)
        MyBase.New()

        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth

        ' Create a Report Row collection to hold the data from the Other Blends.
        m_reportRowCollection = New ReportRowCollection(13)
        InitializeComponent()
    End Sub

    Private Sub rptHortiNutrientSupplied_PageEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.PageEnd
    End Sub

    Private Sub rptHortiNutrientSupplied_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' Reset the print width from the passed in value.
        '
        Me.PrintWidth = m_printWidth

        txtRecommendationTitle.Text = "NUTRIENT SUPPLIED"
        ' Stretches the title from its left edge to the print width, e.g. a print width of 7.5
        ' with the title at 0.5 gives a width of 7.0.
        txtRecommendationTitle.Width = m_printWidth - txtRecommendationTitle.Left


        ' Set up the Recommendation Report Rows.
        '
        SetupDataCollection()

        ' Initialise the RowCells of all the Report Rows in the Collection.
        '
        If Not m_reportRowCollection Is Nothing Then
            m_reportRowCollection.initRow()
        End If

    End Sub

    ''' <summary>
    ''' Puts a column heading and its data box at the same left position and width, binds the box to
    ''' DataField, and moves PosLeft on by ByRef so consecutive calls lay columns side by side, e.g.
    ''' PosLeft 1.0 with width 0.5 leaves PosLeft at 1.5.
    ''' </summary>
    Private Sub LabelColumns(ByVal Label As Label, ByVal Text As TextBox, ByVal DataField As String, ByVal Width As Single, ByRef PosLeft As Single)
        Label.Left = PosLeft
        Label.Width = Width
        Text.Left = PosLeft
        Text.Width = Width

        ' The heading is the field name in capitals, e.g. "Mg" becomes "MG".
        Label.Text = DataField.ToUpper
        Text.DataField = DataField
        PosLeft += Width
    End Sub

    Private Sub rptHortiNutrientSupplied_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        ' Add the string literals as fields to the report.

        Me.Fields.Add(rptHortiNutrientSupplied.c_timing)
        Me.Fields.Add(rptHortiNutrientSupplied.c_product)
        Me.Fields.Add("Rate")
        Me.Fields.Add("N")
        Me.Fields.Add("P")
        Me.Fields.Add("K")
        Me.Fields.Add("S")
        Me.Fields.Add("Ca")
        Me.Fields.Add("Mg")
        Me.Fields.Add("Zn")
        Me.Fields.Add("Cu")
        Me.Fields.Add("Mn")
        Me.Fields.Add("Fe")
        Me.Fields.Add("Mo")
        Me.Fields.Add("B")
    End Sub

    ''' <summary>
    ''' Called once per record: each call advances the collection by one row, and a Nothing row sets
    ''' EOF to end the detail section.
    ''' </summary>
    Private Sub rptHortiNutrientSupplied_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData


        ' Fetch a row from the Report Row Collection.
        '
        If Not m_reportRowCollection Is Nothing Then
            m_reportRow = m_reportRowCollection.nextRow

            If m_reportRow Is Nothing Then

                eArgs.EOF = True

            Else
                eArgs.EOF = False
                fields.Item(c_timing).Value = m_reportRow.captionTiming
                fields.Item(c_product).Value = m_reportRow.captionProduct

                ' The rate cell is passed through as the text built in SetupDataCollection,
                ' without rounding.
                fields.Item("Rate").Value = m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Rate).cellValue

                ' Each nutrient cell is text; a number is rounded to two places (12.3456 becomes
                ' 12.35), while the empty string stored for a missing nutrient fails IsNumeric and
                ' leaves the field as Nothing.
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.N).cellValue) Then
                    fields.Item("N").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.N).cellValue), 2)
                Else
                    fields.Item("N").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.P).cellValue) Then
                    fields.Item("P").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.P).cellValue), 2)
                Else
                    fields.Item("P").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.K).cellValue) Then
                    fields.Item("K").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.K).cellValue), 2)
                Else
                    fields.Item("K").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.S).cellValue) Then
                    fields.Item("S").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.S).cellValue), 2)
                Else
                    fields.Item("S").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Ca).cellValue) Then
                    fields.Item("Ca").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Ca).cellValue), 2)
                Else
                    fields.Item("Ca").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Mg).cellValue) Then
                    fields.Item("Mg").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Mg).cellValue), 2)
                Else
                    fields.Item("Mg").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Zn).cellValue) Then
                    fields.Item("Zn").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Zn).cellValue), 2)
                Else
                    fields.Item("Zn").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Cu).cellValue) Then
                    fields.Item("Cu").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Cu).cellValue), 2)
                Else
                    fields.Item("Cu").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Mn).cellValue) Then
                    fields.Item("Mn").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Mn).cellValue), 2)
                Else
                    fields.Item("Mn").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Fe).cellValue) Then
                    fields.Item("Fe").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Fe).cellValue), 2)
                Else
                    fields.Item("Fe").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Mo).cellValue) Then
                    fields.Item("Mo").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.Mo).cellValue), 2)
                Else
                    fields.Item("Mo").Value = Nothing
                End If
                If IsNumeric(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.B).cellValue) Then
                    fields.Item("B").Value = Math.Round(CDbl(m_reportRow.rowCells(rptHortiNutrientSupplied.ReportCellIndex.B).cellValue), 2)
                Else
                    fields.Item("B").Value = Nothing
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Formats one detail row from the fields FetchData just filled; m_reportRow being Nothing
    ''' means no row was fetched.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The Detail Event only executes if the recommended data exists.
        '
        If m_reportRow Is Nothing Then
            Return
        End If

        ' Update each controls on the report with the data from the Data Extract.
        '
        If Trim(m_lastTiming.ToString.ToLower) <> Trim(fields.Item(c_timing).Value.ToString.ToLower) Then
            textTiming.Text = fields.Item(c_timing).Value
            m_lastTiming = textTiming.Text
        Else
            textTiming.Text = ""
        End If
        textProduct.Text = fields.Item(c_product).Value
        textRate.Text = fields.Item("Rate").Value
        ' Zero amounts print as blanks; a field left as Nothing by FetchData also compares equal
        ' to 0 under Visual Basic's late-bound comparison and so prints blank too.
        text_N.Text = IIf(Me.Fields.Item("N").Value <> 0, Math.Round(CDbl(Me.Fields.Item("N").Value), 2), "")
        text_P.Text = IIf(Me.Fields.Item("P").Value <> 0, Math.Round(CDbl(Me.Fields.Item("P").Value), 2), "")
        text_K.Text = IIf(Me.Fields.Item("K").Value <> 0, Math.Round(CDbl(Me.Fields.Item("K").Value), 2), "")
        text_S.Text = IIf(Me.Fields.Item("S").Value <> 0, Math.Round(CDbl(Me.Fields.Item("S").Value), 2), "")
        text_Ca.Text = IIf(Me.Fields.Item("Ca").Value <> 0, Math.Round(CDbl(Me.Fields.Item("Ca").Value), 2), "")
        text_Mg.Text = IIf(Me.Fields.Item("Mg").Value <> 0, Math.Round(CDbl(Me.Fields.Item("Mg").Value), 2), "")
        text_Zn.Text = IIf(Me.Fields.Item("Zn").Value <> 0, Math.Round(CDbl(Me.Fields.Item("Zn").Value), 2), "")
        text_Cu.Text = IIf(Me.Fields.Item("Cu").Value <> 0, Math.Round(CDbl(Me.Fields.Item("Cu").Value), 2), "")
        text_Mn.Text = IIf(Me.Fields.Item("Mn").Value <> 0, Math.Round(CDbl(Me.Fields.Item("Mn").Value), 2), "")
        text_Fe.Text = IIf(Me.Fields.Item("Fe").Value <> 0, Math.Round(CDbl(Me.Fields.Item("Fe").Value), 2), "")
        text_Mo.Text = IIf(Me.Fields.Item("Mo").Value <> 0, Math.Round(CDbl(Me.Fields.Item("Mo").Value), 2), "")
        text_B.Text = IIf(Me.Fields.Item("B").Value <> 0, Math.Round(CDbl(Me.Fields.Item("B").Value), 2), "")

        ' Counts detail rows and wraps back to 0 each time the count reaches MaxTiming.
        m_rowCtr += 1
        If m_rowCtr = MaxTiming Then
            m_rowCtr = 0
        Else
        End If
    End Sub
    ''' <summary>
    ''' One row per product of the recommendation (test types left out), ordered by crop cycle and
    ''' then by blend order. A nutrient cell holds the rate of the first evaluation times the
    ''' product's nutrient percent, e.g. 200 kg/ha at 10% N gives 20, and adds to the nutrient's
    ''' total.
    ''' </summary>
    Private Sub SetupDataCollection()
        ' Holds myBlend items so they can be sorted before any report row is created.
        Dim blendList As New ArrayList

        For Each localRecommendationBlend As Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
            ' Blends without a Blend object or flagged as a test type produce no row and add
            ' nothing to the totals.
            If localRecommendationBlend.Blend Is Nothing OrElse localRecommendationBlend.IsTestType Then Continue For

            ' Only the first entry of Rate is used for every nutrient of this blend.
            Dim rate As Double = localRecommendationBlend.Rate(0)
            Dim nutrientRates As New NutrientRates
            For Each dr As DataRow In localRecommendationBlend.Blend.dtBlendAnalysisNutrient.Rows
                ' Amount supplied is the rate scaled by the nutrient's percent, e.g. a rate of 150
                ' and 12.5 percent give 18.75.
                Dim amount As Decimal = CDec(rate * dr("NutrientPercent") / 100)
                ' If the analysis lists the same NutrientID twice, the later row overwrites the
                ' earlier amount.
                Select Case CInt(dr("NutrientID"))
                    Case ENutrients.N : nutrientRates.N = amount
                    Case ENutrients.P : nutrientRates.P = amount
                    Case ENutrients.K : nutrientRates.K = amount
                    Case ENutrients.S : nutrientRates.S = amount
                    Case ENutrients.Ca : nutrientRates.Ca = amount
                    Case ENutrients.Mg : nutrientRates.Mg = amount
                    Case ENutrients.Zn : nutrientRates.Zn = amount
                    Case ENutrients.Cu : nutrientRates.Cu = amount
                    Case ENutrients.Mn : nutrientRates.Mn = amount
                    Case ENutrients.Fe : nutrientRates.Fe = amount
                    Case ENutrients.Mo : nutrientRates.Mo = amount
                    Case ENutrients.B : nutrientRates.B = amount
                End Select
            Next

            ' CropCycleID falls back to 0 when it cannot be converted, and blendList.Count at this
            ' point becomes the Sequence, so the sort key keeps the order in which blends were
            ' found.
            blendList.Add(New myBlend(Data.DataUtil.convInteger(localRecommendationBlend.CropCycleID, 0), _
                                      localRecommendationBlend.TimingComment.timingCommentName, _
                                      localRecommendationBlend.Blend.BlendName, _
                                      localRecommendationBlend.Blend.ApplicationApplyRatePerAreaText(rate, localRecommendationBlend.FPDApplicationTypeID), _
                                      localRecommendationBlend.ApplicationComment.applicationCommentName, _
                                      "", blendList.Count, _
                                      localRecommendationBlend.Blend.GetApplicationTypeUnitPerArea(localRecommendationBlend.FPDApplicationTypeID), _
                                      nutrientRates))
        Next

        ' Sorts on the padded text key, so text order matches numeric order of crop cycle and then
        ' sequence; since every key is distinct, the result does not depend on whether the sort is
        ' stable.
        blendList.Sort(New SimpleComparer("SortColumn"))

        For Each blend As myBlend In blendList
            ' Row order in the collection is the sorted order, which is the order FetchData
            ' returns rows.
            Dim reportRow As ReportRow = addRow(blend.Product, blend.Timing, blend.NutrientRates)
            With blend.NutrientRates
                ' A missing nutrient is stored as an empty string so FetchData treats it as
                ' non-numeric and prints nothing.
                reportRow.rowCells(ReportCellIndex.N).cellValue = If(.N.HasValue, CStr(.N.Value), "")
                reportRow.rowCells(ReportCellIndex.P).cellValue = If(.P.HasValue, CStr(.P.Value), "")
                reportRow.rowCells(ReportCellIndex.K).cellValue = If(.K.HasValue, CStr(.K.Value), "")
                reportRow.rowCells(ReportCellIndex.S).cellValue = If(.S.HasValue, CStr(.S.Value), "")
                reportRow.rowCells(ReportCellIndex.Ca).cellValue = If(.Ca.HasValue, CStr(.Ca.Value), "")
                reportRow.rowCells(ReportCellIndex.Mg).cellValue = If(.Mg.HasValue, CStr(.Mg.Value), "")
                reportRow.rowCells(ReportCellIndex.Zn).cellValue = If(.Zn.HasValue, CStr(.Zn.Value), "")
                reportRow.rowCells(ReportCellIndex.Cu).cellValue = If(.Cu.HasValue, CStr(.Cu.Value), "")
                reportRow.rowCells(ReportCellIndex.Mn).cellValue = If(.Mn.HasValue, CStr(.Mn.Value), "")
                reportRow.rowCells(ReportCellIndex.Fe).cellValue = If(.Fe.HasValue, CStr(.Fe.Value), "")
                reportRow.rowCells(ReportCellIndex.Mo).cellValue = If(.Mo.HasValue, CStr(.Mo.Value), "")
                reportRow.rowCells(ReportCellIndex.B).cellValue = If(.B.HasValue, CStr(.B.Value), "")
                ' Totals treat a missing nutrient as 0 and are shown later by GroupFooter_Format.
                m_totalN += .N.GetValueOrDefault
                m_totalP += .P.GetValueOrDefault
                m_totalK += .K.GetValueOrDefault
                m_totalS += .S.GetValueOrDefault
                m_totalCa += .Ca.GetValueOrDefault
                m_totalMg += .Mg.GetValueOrDefault
                m_totalZn += .Zn.GetValueOrDefault
                m_totalCu += .Cu.GetValueOrDefault
                m_totalMn += .Mn.GetValueOrDefault
                m_totalFe += .Fe.GetValueOrDefault
                m_totalMo += .Mo.GetValueOrDefault
                m_totalB += .B.GetValueOrDefault
            End With
            ' The rate cell holds the rate text built from the blend and application type, not a
            ' number.
            reportRow.rowCells(ReportCellIndex.Rate).cellValue = blend.Rate
        Next
    End Sub

    ''' <summary>
    ''' Appends a row to the shared collection and sets the two captions that FetchData copies into
    ''' the Timing and Product fields.
    ''' </summary>
    Private Function addRow(ByVal captionProduct As String, ByVal captionTiming As String, myNutrientRates As NutrientRates) As ReportRow
        Dim reportRow As ReportRow

        ' Add a Summary Row to the Report Row Collection.
        '
        reportRow = m_reportRowCollection.addRow("", False)
        reportRow.captionProduct = captionProduct
        reportRow.captionTiming = captionTiming

        Return reportRow
    End Function

    Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter.Format
    End Sub

    ''' <summary>
    ''' Shows each total rounded to a whole number, using the banker's rounding of Math.Round on
    ''' Decimal: 20.4 plus 15.3 gives 35.7, which prints as 36, and 12.5 prints as 12. A zero total
    ''' prints blank.
    ''' </summary>
    Private Sub GroupFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter.Format

        textSum_N.Text = IIf(m_totalN = 0, "", Math.Round(m_totalN))
        textSum_Ca.Text = IIf(m_totalCa = 0, "", Math.Round(m_totalCa))
        textSum_Cu.Text = IIf(m_totalCu = 0, "", Math.Round(m_totalCu))
        textSum_Fe.Text = IIf(m_totalFe = 0, "", Math.Round(m_totalFe))
        textSum_K.Text = IIf(m_totalK = 0, "", Math.Round(m_totalK))
        textSum_Mg.Text = IIf(m_totalMg = 0, "", Math.Round(m_totalMg))
        textSum_Mn.Text = IIf(m_totalMn = 0, "", Math.Round(m_totalMn))
        textSum_Mo.Text = IIf(m_totalMo = 0, "", Math.Round(m_totalMo))
        textSum_P.Text = IIf(m_totalP = 0, "", Math.Round(m_totalP))
        textSum_S.Text = IIf(m_totalS = 0, "", Math.Round(m_totalS))
        textSum_Zn.Text = IIf(m_totalZn = 0, "", Math.Round(m_totalZn))
        textSum_B.Text = IIf(m_totalB = 0, "", Math.Round(m_totalB))


    End Sub

    ''' <summary>
    ''' Requires controls named TextBox4 through TextBox15 (twelve of them) in GroupFooter1; each
    ''' one showing zero is blanked, and any other value is rounded to two places.
    ''' </summary>
    Private Sub GroupFooter1_BeforePrint(ByVal sender As Object, ByVal e As EventArgs) Handles GroupFooter1.BeforePrint
        For i As Integer = 4 To 15
            Dim cTextBox As New TextBox
            Dim cTextBoxName As String = "TextBox" & i.ToString

            ' The control is looked up by name, so renaming a designer control breaks this loop.
            cTextBox = DirectCast(GroupFooter1.Controls.Item(cTextBoxName), TextBox)

            If CDbl(cTextBox.Value) = 0 Then
                cTextBox.Text = ""
            Else
                cTextBox.text = Math.Round(CDbl(cTextBox.Text), 2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Running totals across all report rows, filled in SetupDataCollection and read only in
    ''' GroupFooter_Format.
    ''' </summary>
    Private m_totalN As Decimal = 0
    Private m_totalP As Decimal = 0
    Private m_totalK As Decimal = 0
    Private m_totalS As Decimal = 0
    Private m_totalCa As Decimal = 0
    Private m_totalMg As Decimal = 0
    Private m_totalZn As Decimal = 0
    Private m_totalCu As Decimal = 0
    Private m_totalMn As Decimal = 0
    Private m_totalFe As Decimal = 0
    Private m_totalMo As Decimal = 0
    Private m_totalB As Decimal = 0

    ' Declare a Last timing variable so that the timing is 
    ' only printed on the first occurance of the timing
    Private m_lastTiming As String = ""
    Private m_rowCtr As Integer = 0
    ''' <summary>
    ''' Row count at which m_rowCtr wraps back to 0.
    ''' </summary>
    Const MaxTiming As Integer = 37

    ''' <summary>
    ''' Orders objects by the value of one named public property read through reflection, used here
    ''' to sort myBlend items on SortColumn.
    ''' </summary>
    Public Class SimpleComparer
        Implements IComparer

        Private _propertyToSort As String
        Private _sortOrder As SortOrder

        ''' <summary>
        ''' Defaults to ascending order.
        ''' </summary>
        Public Sub New(ByVal propertyToSort As String)
            Me.New(propertyToSort, SortOrder.Ascending)
        End Sub

        Public Sub New(ByVal propertyToSort As String, ByVal sortOrder As SortOrder)
            _propertyToSort = propertyToSort
            _sortOrder = sortOrder
        End Sub

        ''' <summary>
        ''' Reads the property from x's type and applies the same PropertyInfo to y, so both objects
        ''' must have that property. Equal values or SortOrder.None give 0. Otherwise ascending
        ''' returns 1 when x is greater and -1 when it is smaller, and descending reverses this.
        ''' E.g. keys ending in 0000000003 and 0000000004 with the same crop cycle give -1 in
        ''' ascending order.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Dim propertyInfo As System.Reflection.PropertyInfo = x.[GetType]().GetProperty(PropertyToSort)

            ' Comparison and the greater-than test below are late-bound, so they follow Visual
            ' Basic's rules for the runtime type of the property value.
            If SortOrder = Windows.Forms.SortOrder.None OrElse propertyInfo.GetValue(x, Nothing) = propertyInfo.GetValue(y, Nothing) Then
                Return 0
            End If

            If propertyInfo.GetValue(x, Nothing) > propertyInfo.GetValue(y, Nothing) Then
                If SortOrder = SortOrder.Ascending Then
                    Return 1
                Else
                    Return -1
                End If
            Else
                If SortOrder = SortOrder.Ascending Then
                    Return -1
                Else
                    Return 1
                End If
            End If

        End Function


        Public Property SortOrder() As SortOrder
            Get
                Return _sortOrder
            End Get
            Set(ByVal value As SortOrder)
                _sortOrder = value
            End Set
        End Property


        Public Property PropertyToSort() As String
            Get
                Return _propertyToSort
            End Get
            Set(ByVal value As String)
                _propertyToSort = value
            End Set
        End Property

    End Class
End Class
