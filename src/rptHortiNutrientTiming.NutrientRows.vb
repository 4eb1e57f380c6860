' Builds a nutrient timing report that shows, for each product in a recommendation, what share of
' each nutrient's total over the whole recommendation that product supplies. At ReportStart,
' SetupDataCollection works out each product's nutrient amounts into a row collection and sums
' each nutrient's total. FetchData then feeds one row per call into the unbound fields declared in
' DataInitialize until the collection runs out. Detail_Format turns each amount into a rounded
' percent of its nutrient total and adds it to running subtotals and grand totals, which the two
' group footers print. Subtotals are cleared by the group and timing events, while grand totals
' keep growing for the whole run.
Partial Public Class rptHortiNutrientTiming
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Only stores the inputs and creates the empty row collection; rows are filled later in
    ''' ReportStart, so m_localRecommendation must not be Nothing by then or SetupDataCollection
    ''' fails when it reads the blend collection.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_printWidth = PrintWidth
        m_reportRowCollection = New ReportRowCollection(13)

        'This call is required by the Active Reports Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.


    End Sub

    ''' <summary>
    ''' Field names shared by DataInitialize, FetchData and Detail_Format, so changing one here
    ''' keeps all three in step.
    ''' </summary>
    Private Const c_product As String = "Product"
    Private Const c_timing As String = "Timing"

    Private m_dataUtil As New SoilMate.Data.DataUtil

    Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
    Private _totalArea As Decimal
    Private _myPaddockArea As Decimal

    ''' <summary>
    ''' Sum of each nutrient's amount over every product row, filled once by SetupDataCollection;
    ''' Detail_Format divides by these to get percents, and a zero total blanks that nutrient's
    ''' column on every row.
    ''' </summary>
    Private m_totalN As Decimal
    Private m_totalP As Decimal
    Private m_totalK As Decimal
    Private m_totalS As Decimal
    Private m_totalCa As Decimal
    Private m_totalMg As Decimal
    Private m_totalZn As Decimal
    Private m_totalCu As Decimal
    Private m_totalMn As Decimal
    Private m_totalFe As Decimal
    Private m_totalMo As Decimal
    Private m_totalB As Decimal

    ''' <summary>
    ''' Running sums of the rounded per-row percents since the last reset, printed by
    ''' GroupFooter1_Format.
    ''' </summary>
    Private m_subtotalN As Decimal
    Private m_subtotalP As Decimal
    Private m_subtotalK As Decimal
    Private m_subtotalS As Decimal
    Private m_subtotalCa As Decimal
    Private m_subtotalMg As Decimal
    Private m_subtotalZn As Decimal
    Private m_subtotalCu As Decimal
    Private m_subtotalMn As Decimal
    Private m_subtotalFe As Decimal
    Private m_subtotalMo As Decimal
    Private m_subtotalB As Decimal

    ''' <summary>
    ''' Running sums of the rounded percents over the whole report; they are never reset and are
    ''' printed by GroupFooter_Format.
    ''' </summary>
    Private m_gTotalN As Decimal
    Private m_gTotalP As Decimal
    Private m_gTotalK As Decimal
    Private m_gTotalS As Decimal
    Private m_gTotalCa As Decimal
    Private m_gTotalMg As Decimal
    Private m_gTotalZn As Decimal
    Private m_gTotalCu As Decimal
    Private m_gTotalMn As Decimal
    Private m_gTotalFe As Decimal
    Private m_gTotalMo As Decimal
    Private m_gTotalB As Decimal

    ''' <summary>
    ''' Timing caption of the previous detail row, used to print a timing only on the first row of
    ''' each run of equal timings.
    ''' </summary>
    Private m_lastTiming As String = ""
    Private Sub rptHortiNutrientTiming_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.Document.Printer.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PrintWidth = m_printWidth
        txtRecommendationTitle.Text = "NUTRIENT TIMING % "
        txtRecommendationTitle.Width = m_printWidth - txtRecommendationTitle.Left
        ' SetupDataCollection must run here, before the first FetchData, because both the rows and
        ' the m_total denominators that Detail_Format divides by come from it.
        Call SetupDataCollection()

        ' initRow is called only after every row has been added and before FetchData starts
        ' reading with nextRow.
        If m_reportRowCollection IsNot Nothing Then m_reportRowCollection.initRow()
    End Sub

    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' Places a header label and its bound text box in the same column, labels it with the
    ''' upper-cased field name, binds the box to the field, and moves PosLeft right by Width so
    ''' repeated calls lay columns side by side; e.g. PosLeft 1.0 and Width 0.6 leave PosLeft at 1.6
    ''' for the next column.
    ''' </summary>
    Private Sub LabelColumns(ByVal Label As DataDynamics.ActiveReports.Label, ByVal Text As DataDynamics.ActiveReports.TextBox, ByVal DataField As String, ByVal Width As Single, ByRef PosLeft As Single)
        Label.Left = PosLeft
        Label.Width = Width
        Text.Left = PosLeft
        Text.Width = Width
        Label.Text = DataField.ToUpper
        Text.DataField = DataField
        PosLeft = PosLeft + Width
    End Sub

    ''' <summary>
    ''' Declares the unbound fields that FetchData fills; each name must match exactly the names
    ''' read in FetchData and Detail_Format.
    ''' </summary>
    Private Sub rptHortiNutrientTiming_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Me.Fields.Add(c_timing)
        Me.Fields.Add(c_product)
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

    Private m_reportRow As ReportRow
    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation = Nothing
    Private m_reportParameters As SoilMate.Recommendation.ReportParameters
    Private m_printWidth As Single = Nothing

    Private m_rowCtr As Integer = 0
    ''' <summary>
    ''' Hands the engine one row per call; when nextRow returns Nothing, EOF is set and the detail
    ''' section ends.
    ''' </summary>
    Private Sub rptHortiNutrientTiming_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        If m_reportRowCollection IsNot Nothing Then
            m_reportRow = m_reportRowCollection.nextRow
            If m_reportRow Is Nothing Then
                eArgs.EOF = True
                Return
            End If

            eArgs.EOF = False

            ' Nutrient cells are strings, empty when the product has no amount for that nutrient;
            ' Detail_Format relies on that empty string to skip the cell.
            Me.Fields(c_timing).Value = m_reportRow.captionTiming
            Me.Fields(c_product).Value = m_reportRow.captionProduct
            Me.Fields("Rate").Value = m_reportRow.rowCells(ReportCellIndex.Rate).cellValue
            Me.Fields("N").Value = m_reportRow.rowCells(ReportCellIndex.N).cellValue
            Me.Fields("P").Value = m_reportRow.rowCells(ReportCellIndex.P).cellValue
            Me.Fields("K").Value = m_reportRow.rowCells(ReportCellIndex.K).cellValue
            Me.Fields("S").Value = m_reportRow.rowCells(ReportCellIndex.S).cellValue
            Me.Fields("Ca").Value = m_reportRow.rowCells(ReportCellIndex.Ca).cellValue
            Me.Fields("Mg").Value = m_reportRow.rowCells(ReportCellIndex.Mg).cellValue
            Me.Fields("Zn").Value = m_reportRow.rowCells(ReportCellIndex.Zn).cellValue
            Me.Fields("Cu").Value = m_reportRow.rowCells(ReportCellIndex.Cu).cellValue
            Me.Fields("Mn").Value = m_reportRow.rowCells(ReportCellIndex.Mn).cellValue
            Me.Fields("Fe").Value = m_reportRow.rowCells(ReportCellIndex.Fe).cellValue
            Me.Fields("Mo").Value = m_reportRow.rowCells(ReportCellIndex.Mo).cellValue
            Me.Fields("B").Value = m_reportRow.rowCells(ReportCellIndex.B).cellValue
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

        If m_reportRow Is Nothing Then Exit Sub

        ' Compared case-insensitively and without surrounding spaces, so "Pre-plant" and
        ' "pre-plant " count as the same timing and the caption isn't repeated. A new timing also
        ' restarts the subtotals.
        If Trim(m_lastTiming.ToString.ToLower) <> Trim(Me.Fields(c_timing).Value.ToString.ToLower) Then
            Me.textTiming.Text = Me.Fields(c_timing).Value
            m_lastTiming = Me.textTiming.Text


            m_subtotalN = 0
            m_subtotalP = 0
            m_subtotalK = 0
            m_subtotalS = 0
            m_subtotalCa = 0
            m_subtotalMg = 0
            m_subtotalZn = 0
            m_subtotalCu = 0
            m_subtotalMn = 0
            m_subtotalFe = 0
            m_subtotalB = 0
            m_subtotalMo = 0

        Else
            Me.textTiming.Text = ""
        End If



        ' Rate is display text already built for the blend in SetupDataCollection, so it is shown
        ' as is with a leading space.
        Me.textProduct.Text = Me.Fields(c_product).Value
        Me.textRate.Text = " " & Me.Fields("Rate").Value

        ' Percent of the nutrient's total across all rows, rounded to a whole number; e.g. a cell
        ' of 20 with m_totalN of 80 gives 25. Cells that are empty, or whose total is zero, stay
        ' blank and add nothing. The rounded value, not the exact one, is added to the subtotal
        ' and grand total, so three equal products show 33 each and sum to 99.
        If Me.Fields("N").Value <> "" And m_totalN <> 0 Then
            Me.text_N.Text = Math.Round((Me.Fields("N").Value / m_totalN) * 100).ToString & " "
            m_gTotalN += CDbl(Me.text_N.Text)
            m_subtotalN += CDbl(Me.text_N.Text)
        Else
            Me.text_N.Text = ""
        End If

        If Me.Fields("P").Value <> "" And m_totalP <> 0 Then
            ' Same calculation as for N, with the text padded by spaces; CDbl reads the padded
            ' text back as a number. Math.Round rounds a midpoint to the even number, so a share
            ' of exactly 12.5 shows 12 and 13.5 shows 14.
            Me.text_P.Text = " " & Math.Round((Me.Fields("P").Value / m_totalP) * 100).ToString & " "
            m_gTotalP += CDbl(Me.text_P.Text)
            m_subtotalP += CDbl(Me.text_P.Text)
        Else
            Me.text_P.Text = ""
        End If

        If Me.Fields("K").Value <> "" And m_totalK <> 0 Then
            Me.text_K.Text = " " & Math.Round((Me.Fields("K").Value / m_totalK) * 100).ToString & " "
            m_gTotalK += CDbl(Me.text_K.Text)
            m_subtotalK += CDbl(Me.text_K.Text)
        Else
            Me.text_K.Text = ""
        End If

        If Me.Fields("S").Value <> "" And m_totalS <> 0 Then
            Me.text_S.Text = " " & Math.Round((Me.Fields("S").Value / m_totalS) * 100).ToString & " "
            m_gTotalS += CDbl(Me.text_S.Text)
            m_subtotalS += CDbl(Me.text_S.Text)
        Else
            Me.text_S.Text = ""
        End If

        If Me.Fields("Ca").Value <> "" And m_totalCa <> 0 Then
            Me.text_Ca.Text = " " & Math.Round((Me.Fields("Ca").Value / m_totalCa) * 100).ToString & " "
            m_gTotalCa += CDbl(Me.text_Ca.Text)
            m_subtotalCa += CDbl(Me.text_Ca.Text)
        Else
            Me.text_Ca.Text = ""
        End If

        If Me.Fields("Mg").Value <> "" And m_totalMg <> 0 Then
            Me.text_Mg.Text = " " & Math.Round((Me.Fields("Mg").Value / m_totalMg) * 100).ToString & " "
            m_gTotalMg += CDbl(Me.text_Mg.Text)
            m_subtotalMg += CDbl(Me.text_Mg.Text)
        Else
            Me.text_Mg.Text = ""
        End If

        If Me.Fields("Zn").Value <> "" And m_totalZn <> 0 Then
            Me.text_Zn.Text = " " & Math.Round((Me.Fields("Zn").Value / m_totalZn) * 100).ToString & " "
            m_gTotalZn += CDbl(Me.text_Zn.Text)
            m_subtotalZn += CDbl(Me.text_Zn.Text)
        Else
            Me.text_Zn.Text = ""
        End If

        If Me.Fields("Cu").Value <> "" And m_totalCu <> 0 Then
            Me.text_Cu.Text = " " & Math.Round((Me.Fields("Cu").Value / m_totalCu) * 100).ToString & " "
            m_gTotalCu += CDbl(Me.text_Cu.Text)
            m_subtotalCu += CDbl(Me.text_Cu.Text)
        Else
            Me.text_Cu.Text = ""
        End If

        If Me.Fields("Mn").Value <> "" And m_totalMn <> 0 Then
            Me.text_Mn.Text = " " & Math.Round((Me.Fields("Mn").Value / m_totalMn) * 100).ToString & " "
            m_gTotalMn += CDbl(Me.text_Mn.Text)
            m_subtotalMn += CDbl(Me.text_Mn.Text)
        Else
            Me.text_Mn.Text = ""
        End If

        If Me.Fields("Fe").Value <> "" And m_totalFe <> 0 Then
            Me.text_Fe.Text = " " & Math.Round((Me.Fields("Fe").Value / m_totalFe) * 100).ToString & " "
            m_gTotalFe += CDbl(Me.text_Fe.Text)
            m_subtotalFe += CDbl(Me.text_Fe.Text)
        Else
            Me.text_Fe.Text = ""
        End If

        If Me.Fields("Mo").Value <> "" And m_totalMo <> 0 Then
            Me.text_Mo.Text = " " & Math.Round((Me.Fields("Mo").Value / m_totalMo) * 100).ToString & " "
            m_gTotalMo += CDbl(Me.text_Mo.Text)
            m_subtotalMo += CDbl(Me.text_Mo.Text)
        Else
            Me.text_Mo.Text = ""
        End If

        If Me.Fields("B").Value <> "" And m_totalB <> 0 Then
            Me.text_B.Text = " " & Math.Round((Me.Fields("B").Value / m_totalB) * 100).ToString & " "
            m_gTotalB += CDbl(Me.text_B.Text)
            m_subtotalB += CDbl(Me.text_B.Text)
        Else
            Me.text_B.Text = ""
        End If

        m_rowCtr += 1

    End Sub

    ''' <summary>
    ''' One row per product of the recommendation (test types left out), ordered by crop cycle and
    ''' then by blend order. A nutrient cell holds the rate of the first evaluation times the
    ''' product's nutrient percent, e.g. 200 kg/ha at 10% N gives 20, and adds to the nutrient's
    ''' total.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim blendList As New ArrayList

        For Each localRecommendationBlend As Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
            ' Entries without a blend and test-type entries are skipped, so neither gets a row nor
            ' adds to the totals.
            If localRecommendationBlend.Blend Is Nothing OrElse localRecommendationBlend.IsTestType Then Continue For

            Dim rate As Double = localRecommendationBlend.Rate(0)
            Dim nutrientRates As New NutrientRates
            For Each dr As DataRow In localRecommendationBlend.Blend.dtBlendAnalysisNutrient.Rows
                Dim amount As Decimal = CDec(rate * dr("NutrientPercent") / 100)
                ' NutrientIDs outside these twelve cases are ignored; if a blend lists a nutrient
                ' twice, the later row's amount overwrites the earlier one, and nutrients the
                ' blend doesn't list are left without a value.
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

            ' blendList.Count, read before Add, is the entry's position among the kept blends (0,
            ' 1, 2 and so on), so each row carries its place in the recommendation's order.
            blendList.Add(New myBlend(Data.DataUtil.convInteger(localRecommendationBlend.CropCycleID, 0), _
                                      localRecommendationBlend.TimingComment.timingCommentName, _
                                      localRecommendationBlend.Blend.BlendName, _
                                      localRecommendationBlend.Blend.ApplicationApplyRatePerAreaText(rate, localRecommendationBlend.FPDApplicationTypeID), _
                                      localRecommendationBlend.ApplicationComment.applicationCommentName, _
                                      "", blendList.Count, _
                                      localRecommendationBlend.Blend.GetApplicationTypeUnitPerArea(localRecommendationBlend.FPDApplicationTypeID), _
                                      nutrientRates))
        Next

        ' Detail rows are emitted in this sorted order, and the timing captions in Detail_Format
        ' only group correctly when equal timings end up next to each other.
        blendList.Sort(New SimpleComparer("SortColumn"))

        For Each blend As myBlend In blendList
            Dim reportRow As ReportRow = addRow(blend.Product, blend.Timing, blend.NutrientRates)
            With blend.NutrientRates
                ' A nutrient without a value becomes an empty string so Detail_Format leaves it
                ' blank; a value of zero is written as "0" and shows 0 when that nutrient's total
                ' isn't zero.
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
                ' GetValueOrDefault adds 0 for missing nutrients; these totals are the
                ' denominators in Detail_Format, so each nutrient's percents over the whole report
                ' add up to about 100, give or take rounding.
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
            ' Rate holds the formatted application text from ApplicationApplyRatePerAreaText
            ' rather than a number, so it is never used in any calculation.
            reportRow.rowCells(ReportCellIndex.Rate).cellValue = blend.Rate
        Next
    End Sub

    ''' <summary>
    ''' Adds an empty row to the collection and sets its two captions; the caller fills the rate and
    ''' nutrient cells afterwards.
    ''' </summary>
    Private Function addRow(ByVal captionProduct As String, ByVal captionTiming As String, ByVal myNutrientRates As NutrientRates) As ReportRow
        Dim thisReportRow As ReportRow
        thisReportRow = m_reportRowCollection.addRow("", False)
        thisReportRow.captionProduct = captionProduct
        thisReportRow.captionTiming = captionTiming
        Return thisReportRow
    End Function

    ''' <summary>
    ''' Prints each subtotal rounded, or blanks the box when it is zero, then clears the subtotals
    ''' so the next group starts at zero. The boxes follow the column order N to Fe, then B in
    ''' TextBox16 and Mo in TextBox17.
    ''' </summary>
    Private Sub GroupFooter1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
        If m_subtotalN <> 0 Then Me.TextBox6.Text = Math.Round(m_subtotalN) Else Me.TextBox6.Text = ""
        If m_subtotalP <> 0 Then Me.TextBox7.Text = Math.Round(m_subtotalP) Else Me.TextBox7.Text = ""
        If m_subtotalK <> 0 Then Me.TextBox8.Text = Math.Round(m_subtotalK) Else Me.TextBox8.Text = ""
        If m_subtotalS <> 0 Then Me.TextBox9.Text = Math.Round(m_subtotalS) Else Me.TextBox9.Text = ""
        If m_subtotalCa <> 0 Then Me.TextBox10.Text = Math.Round(m_subtotalCa) Else Me.TextBox10.Text = ""
        If m_subtotalMg <> 0 Then Me.TextBox11.Text = Math.Round(m_subtotalMg) Else Me.TextBox11.Text = ""
        If m_subtotalZn <> 0 Then Me.TextBox12.Text = Math.Round(m_subtotalZn) Else Me.TextBox12.Text = ""
        If m_subtotalCu <> 0 Then Me.TextBox13.Text = Math.Round(m_subtotalCu) Else Me.TextBox13.Text = ""
        If m_subtotalMn <> 0 Then Me.TextBox14.Text = Math.Round(m_subtotalMn) Else Me.TextBox14.Text = ""
        If m_subtotalFe <> 0 Then Me.TextBox15.Text = Math.Round(m_subtotalFe) Else Me.TextBox15.Text = ""
        If m_subtotalB <> 0 Then Me.TextBox16.Text = Math.Round(m_subtotalB) Else Me.TextBox16.Text = ""
        If m_subtotalMo <> 0 Then Me.TextBox17.Text = Math.Round(m_subtotalMo) Else Me.TextBox17.Text = ""

        m_subtotalN = 0
        m_subtotalP = 0
        m_subtotalK = 0
        m_subtotalS = 0
        m_subtotalCa = 0
        m_subtotalMg = 0
        m_subtotalZn = 0
        m_subtotalCu = 0
        m_subtotalMn = 0
        m_subtotalFe = 0
        m_subtotalB = 0
        m_subtotalMo = 0

    End Sub

    ''' <summary>
    ''' Prints the whole-report sums rounded; unlike the group footer, a zero total leaves the text
    ''' box unchanged instead of blanking it. TextBox1 and TextBox2 take B and Mo.
    ''' </summary>
    Private Sub GroupFooter_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooter.Format
        If m_gTotalN <> 0 Then Me.TextBox5.Text = Math.Round(m_gTotalN)
        If m_gTotalP <> 0 Then Me.TextBox18.Text = Math.Round(m_gTotalP)
        If m_gTotalK <> 0 Then Me.TextBox19.Text = Math.Round(m_gTotalK)
        If m_gTotalS <> 0 Then Me.TextBox20.Text = Math.Round(m_gTotalS)
        If m_gTotalCa <> 0 Then Me.TextBox21.Text = Math.Round(m_gTotalCa)
        If m_gTotalMg <> 0 Then Me.TextBox22.Text = Math.Round(m_gTotalMg)
        If m_gTotalZn <> 0 Then Me.TextBox23.Text = Math.Round(m_gTotalZn)
        If m_gTotalCu <> 0 Then Me.TextBox24.Text = Math.Round(m_gTotalCu)
        If m_gTotalMn <> 0 Then Me.TextBox25.Text = Math.Round(m_gTotalMn)
        If m_gTotalFe <> 0 Then Me.TextBox26.Text = Math.Round(m_gTotalFe)
        If m_gTotalB <> 0 Then Me.TextBox1.Text = Math.Round(m_gTotalB)
        If m_gTotalMo <> 0 Then Me.TextBox2.Text = Math.Round(m_gTotalMo)

    End Sub

    ''' <summary>
    ''' Clears the subtotals at the start of each group, so a group's figures never include rows
    ''' printed before its header.
    ''' </summary>
    Private Sub GroupHeader1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format
        m_subtotalN = 0
        m_subtotalP = 0
        m_subtotalK = 0
        m_subtotalS = 0
        m_subtotalCa = 0
        m_subtotalMg = 0
        m_subtotalZn = 0
        m_subtotalCu = 0
        m_subtotalMn = 0
        m_subtotalFe = 0
        m_subtotalB = 0
        m_subtotalMo = 0
    End Sub
End Class
