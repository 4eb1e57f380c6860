' Fills the fourth worksheet of the Excel workbook with the number tables for the report's bar
' graph and pie charts. BuildDataSheet reads lab results through
' m_localRecommendationEvaluation.getAnalyteValue. It reads the crop's boron and potassium rules
' from Ref_Generic_Lookups through a LINQ data context opened on g_connectionString. Each
' bar-graph row goes to WriteBarGraphRowData with its label, lower limit, upper limit and lab
' result, in columns 1 to 5. The base-saturation tables start at column 10, and the desired shares
' are also kept in the m_BaseSat_*_D members, which keep their values after the call returns.
Imports Microsoft.Office.Interop
Imports SoilMate.Utility.Object
Imports C1.C1Excel
Imports SoilMate.Recommendation
Imports SoilMate.Linq

Partial Public Class xlsReport_Generic_MISARA

#Region "Data sheet"

    ''' <summary>
    ''' Populates the Data Table -- Sht 4
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub BuildDataSheet()
        ' Worksheets is 1-based, so index 4 is the fourth sheet, and every write in this method
        ' goes to that sheet.
        Dim sheet As Excel.Worksheet
        sheet = _oExcelApp.Worksheets(4)

        ' lLow and lHigh hold the boron rule limits. lBase and hBase are reused for the K, Mg, Ca
        ' and P bands, and each of those blocks sets both before they are used.
        Dim lLow As Double = 0
        Dim lHigh As Double = 0
        Dim lBase As Double = 0
        Dim hBase As Double = 0

        '' Season's Sufficiency Data
        Dim iRow As Integer
        ' iRow goes up once per analyte even when a row is skipped, so the layout never moves:
        ' title in row 1, headers in row 2, Al to Fe in rows 3 to 8, then B 9, Co 10, Ec 11, Cl
        ' 12, Na 13, K 14, Mg 15, Ca 16, P 17, S 18, N 19, pH 20, OM 21, TEC 22 and the two P
        ' scores in rows 23 and 24.
        iRow = 1
        sheet.Cells(iRow, 1).Value = "Data for BAR GRAPH"
        iRow += 1
        sheet.Cells(iRow, 1).Value = "Analyte"
        sheet.Cells(iRow, 2).Value = "Plot Value"
        sheet.Cells(iRow, 3).Value = "Lower Limit"
        sheet.Cells(iRow, 4).Value = "Upper Limit"
        sheet.Cells(iRow, 5).Value = "Lab Result"

        ' These rows use fixed limits and read .Value directly, so each of these analytes needs a
        ' result; .Value on an empty Nullable throws InvalidOperationException.
        iRow += 1 : WriteBarGraphRowData("Al", 0.2, 6, m_localRecommendationEvaluation.getAnalyteValue(ALUMINIUM, Nothing).Value, iRow, sheet)
        iRow += 1 : WriteBarGraphRowData("Mo", 0.8, 2, m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM, Nothing).Value, iRow, sheet)
        iRow += 1 : WriteBarGraphRowData("Zn", 8, 20, m_localRecommendationEvaluation.getAnalyteValue(ZINC, Nothing).Value, iRow, sheet)
        iRow += 1 : WriteBarGraphRowData("Cu", 2, 6, m_localRecommendationEvaluation.getAnalyteValue(COPPER, Nothing).Value, iRow, sheet)
        iRow += 1 : WriteBarGraphRowData("Mn", 60, 200, m_localRecommendationEvaluation.getAnalyteValue(MANGANESE, Nothing).Value, iRow, sheet)
        iRow += 1 : WriteBarGraphRowData("Fe", 80, 600, m_localRecommendationEvaluation.getAnalyteValue(IRON, Nothing).Value, iRow, sheet)

        iRow += 1
        ' The same data context is used again in the pie section for the potassium rule.
        Dim dc As New SoilMate_LinqDataContext(g_connectionString)
        Dim rgl As Ref_Generic_Lookup
        ' Getting DATA FROM RULES SETUP TABLE
        rgl = (From x In dc.Ref_Generic_Lookups
                          Where x.CropID = m_localRecommendationEvaluation.Evaluation.CropID And _
                          x.AnalyteID = BORON
                          Select x).FirstOrDefault
        ' If the crop has no boron rule, both limits become 0, and the B row is still written with
        ' that zero range.
        If rgl Is Nothing = False Then
            lLow = Convert.ToDouble(rgl.Low.Value)
            lHigh = Convert.ToDouble(rgl.High.Value)
        Else
            lLow = 0
            lHigh = 0
        End If

        WriteBarGraphRowData("B", lLow, lHigh, m_localRecommendationEvaluation.getAnalyteValue(BORON, Nothing).Value, iRow, sheet)
        iRow += 1
        ' Co is optional. When it has no value, row 10 stays blank but keeps its place, so the
        ' rows after it do not shift.
        If Not m_localRecommendationEvaluation.getAnalyteValue(COBALT, Nothing) Is Nothing Then
            WriteBarGraphRowData("Co", 1.5, 15, m_localRecommendationEvaluation.getAnalyteValue(COBALT, Nothing).Value, iRow, sheet)
        End If
        iRow += 1 : WriteBarGraphRowData("Ec (1:5)", 0.05, 0.5, m_localRecommendationEvaluation.getAnalyteValue(SALINITY, Nothing).Value, iRow, sheet)
        iRow += 1
        ' Cl is optional too, but unlike Co its row is always written, with a lab result of 0 when
        ' it has no value.
        If Not m_localRecommendationEvaluation.getAnalyteValue(CHLORIDES, Nothing) Is Nothing Then
            WriteBarGraphRowData("Cl", 5, 250, m_localRecommendationEvaluation.getAnalyteValue(CHLORIDES, Nothing).Value, iRow, sheet)
        Else
            WriteBarGraphRowData("Cl", 5, 250, 0, iRow, sheet)
        End If
        iRow += 1 : WriteBarGraphRowData("Na", 0.5, 7, m_localRecommendationEvaluation.getAnalyteValue(NA_0530, Nothing).Value, iRow, sheet)

        ' K
        If m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing).HasValue Then
            ' The K band centre is desired K divided by 780 and by TEC, times 100/1.123, widened
            ' by 0.5 each way. Example: K_DESIRED 390 and TEC 10 give 390/780/10*100/1.123 ≈ 4.45,
            ' so the limits are about 3.95 and 4.95.
            lBase = (((m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing) / 780) / m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing)) * 100 / 1.123) - 0.5 ' reduce by 0.5
            hBase = (((m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing) / 780) / m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing)) * 100 / 1.123) + 0.5 ' increase by 0.5
        Else
            lBase = 0
            hBase = 0
        End If
        iRow += 1 : WriteBarGraphRowData("K", lBase, hBase, m_localRecommendationEvaluation.getAnalyteValue(K_25, Nothing).Value, iRow, sheet)
        ' Mg
        If m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing).HasValue Then
            ' Mg follows the same pattern with a divisor of 240 and an uneven band of minus 1 and
            ' plus 2. Example: MG_DESIRED 480 and TEC 10 give ≈ 17.81, so the limits are about
            ' 16.81 and 19.81.
            lBase = (((m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing) / 240) / m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing)) * 100 / 1.123) - 1 ' reduce by 1
            hBase = (((m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing) / 240) / m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing)) * 100 / 1.123) + 2 ' increase by 2.0
        Else
            lBase = 0
            hBase = 0
        End If
        iRow += 1 : WriteBarGraphRowData("Mg", lBase, hBase, m_localRecommendationEvaluation.getAnalyteValue(MG_1020, Nothing).Value, iRow, sheet)
        ' SEASONALLY ADJUSTED Ca
        If m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing) < 7 Then : lBase = 58 : hBase = 64
        Else : lBase = 66 : hBase = 72
        End If
        ' The Ca band comes from the TEC test just above: below 7 gives 58 to 64, otherwise 66 to
        ' 72. A TEC with no value makes the comparison Nothing, which If treats as False, so it
        ' falls to 66 to 72.
        iRow += 1 : WriteBarGraphRowData("Ca", lBase, hBase, m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing).Value, iRow, sheet)
        ' Phosphorus
        Dim lPFound As Double
        Dim lPFoundW As Double
        Dim lPFound_per As Double : lPFound_per = 0
        Dim hPFound_per As Double : hPFound_per = 0
        lBase = m_localRecommendationEvaluation.getAnalyteValue(P_DESIRED, Nothing) - 10
        ' PH_WATER is the value written as pH further down. When it is above 7.5 the P upper
        ' limit is desired + 10; otherwise (including no value) it is desired + 100. The lower
        ' limit is always desired - 10.
        If m_localRecommendationEvaluation.getAnalyteValue(PH_WATER, Nothing) > 7.5 Then : hBase = m_localRecommendationEvaluation.getAnalyteValue(P_DESIRED, Nothing) + 10
        Else : hBase = m_localRecommendationEvaluation.getAnalyteValue(P_DESIRED, Nothing) + 100
        End If
        iRow += 1
        lPFoundW = 0
        ' lPFoundW is the P_FOUND result. It is both the plotted lab result for row 17 and the
        ' value scored into lPFound_per.
        lPFoundW = m_localRecommendationEvaluation.getAnalyteValue(P_FOUND, Nothing).Value
        WriteBarGraphRowData("P", lBase, hBase, lPFoundW, iRow, sheet)
        ' Scores the result so that the lower limit maps to 85 and the upper limit to 115. Below
        ' the band the score is result/lower*85, above it result/upper*115, and inside it a
        ' straight line between the two. Example: desired 40 and pH 6.5 give limits 30 and 140, so
        ' a result of 85 scores 85+30/110*55 = 100, 15 scores 42.5 and 280 scores 230.
        If lPFoundW < lBase Then
            lPFound_per = (lPFoundW / lBase) * 85
        ElseIf lPFoundW > hBase Then
            lPFound_per = (lPFoundW / hBase) * 115
        Else
            lPFound_per = 85 + (30 / (hBase - lBase)) * (lPFoundW - lBase)
        End If

        ' This is a second P reading (POLSEN) scored against the same lower and upper limits
        ' as the first. The two scores are written to the "P<7.5" and "P>7.5" rows.
        lPFound = 0
        lPFound = m_localRecommendationEvaluation.getAnalyteValue(POLSEN, Nothing).Value
        If lPFound < lBase Then
            hPFound_per = (lPFound / lBase) * 85
        ElseIf lPFound > hBase Then
            hPFound_per = (lPFound / hBase) * 115
        Else
            hPFound_per = 85 + (30 / (hBase - lBase)) * (lPFound - lBase)
        End If
        iRow += 1 : WriteBarGraphRowData("S", 20, 60, m_localRecommendationEvaluation.getAnalyteValue(SULPHATES, Nothing).Value, iRow, sheet)
        iRow += 1 : WriteBarGraphRowData("N", 90, 120, m_localRecommendationEvaluation.getAnalyteValue(NITROGEN, Nothing).Value, iRow, sheet)
        ' This is the same PH_WATER value that chose the P upper limit above.
        iRow += 1 : WriteBarGraphRowData("pH", 6, 6.5, m_localRecommendationEvaluation.getAnalyteValue(PH_WATER, Nothing).Value, iRow, sheet)
        iRow += 1 : WriteBarGraphRowData("OM", 4, 6, m_localRecommendationEvaluation.getAnalyteValue(COLLOIDAL_ORGANIC_MATTER, Nothing).Value, iRow, sheet)
        iRow += 1
        ' TEC is written only when it has a value; otherwise row 22 stays blank.
        If m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing).HasValue Then
            WriteBarGraphRowData("TEC", 10, 25, m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing).Value, iRow, sheet)
        End If

        ' Both P scores go in the plot-value column with no limits or lab result: the P_FOUND
        ' score under "P<7.5" and the POLSEN score under "P>7.5".
        iRow += 1 : sheet.Cells(iRow, 1).Value = "P<7.5" : sheet.Cells(iRow, 2).Value = lPFound_per

        iRow += 1 : sheet.Cells(iRow, 1).Value = "P>7.5" : sheet.Cells(iRow, 2).Value = hPFound_per

        ' Pie chart
        Dim BaseSat_Ca_D, BaseSat_Mg_D, BaseSat_K_D, BaseSat_Na_D, BaseSat_H_D, BaseSat_Oth_D As Double
        Dim BaseSat_Ca, BaseSat_Mg, BaseSat_K, BaseSat_Na, BaseSat_Oth, BaseSat_H As Double
        Dim PBSES_CAT_ANALYTEID As Integer
        BaseSat_Ca_D = 0 : BaseSat_Mg_D = 0 : BaseSat_K_D = 0 : BaseSat_Na_D = 0 : BaseSat_H_D = 0 : BaseSat_Oth_D = 0
        BaseSat_Ca = 0 : BaseSat_Mg = 0 : BaseSat_K = 0 : BaseSat_Na = 0 : BaseSat_Oth = 0 : BaseSat_H = 0
        ' The pie data starts again at row 1 but from column 10 (PBSES_CAT_ANALYTEID), beside the
        ' bar-graph columns 1 to 5.
        iRow = 1
        PBSES_CAT_ANALYTEID = 10
        sheet.Cells(iRow, PBSES_CAT_ANALYTEID).Value = "Data for Pie Chart"
        ' Column 10 holds the row labels, columns 11 to 16 the six shares in the order Ca, Mg, K,
        ' Na, Other, H, and column 17 only the Totals header.
        iRow += 1 : sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1).Value = "Ca" : sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 2).Value = "Mg" : sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 3).Value = "K" : sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 4).Value = "Na" : sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 5).Value = "Other" : sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 6).Value = "H" : sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 7).Value = "Totals"
        iRow += 1 : PBSES_CAT_ANALYTEID = 10 : sheet.Cells(iRow, PBSES_CAT_ANALYTEID).Value = "Desired"
        ' Desired Ca is set even without a TEC value, in which case the comparison fails and gives
        ' 68.
        If m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing) < 7 Then : m_BaseSat_Ca_D = 60
        Else : m_BaseSat_Ca_D = 68
        End If
        ' The rest of the pie section needs TEC. Without it, only the title, the headers and the
        ' "Desired" label in row 3 are written.
        If m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing).HasValue Then
            BaseSat_Mg_D = m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing).Value
            Dim BaseSat_Mg_F As Double = m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing).Value
            ' BaseSat_Mg_F holds TEC and is also the divisor for K below. Mg uses the same formula
            ' as the Mg bar-graph band centre, rounded to one decimal; 480 with TEC 10 gives 17.8.
            m_BaseSat_Mg_D = Math.Round(((BaseSat_Mg_D / 240) / BaseSat_Mg_F * 100 / 1.123), 1)

            Dim rglK As Ref_Generic_Lookup
            ' Getting DATA FROM RULES SETUP TABLE
            rglK = (From x In dc.Ref_Generic_Lookups
                              Where x.CropID = m_localRecommendationEvaluation.Evaluation.CropID And _
                              x.AnalyteID = POTASSIUM
                              Select x).FirstOrDefault
            If Not rglK Is Nothing Then
                BaseSat_K_D = m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing).Value
                ' Unlike the K bar-graph band, K_DESIRED is first multiplied by the rule's Desired
                ' value. With Desired 1, K_DESIRED 390 and TEC 10, this gives 4.5. If the crop has
                ' no potassium rule, m_BaseSat_K_D is not assigned here and keeps the value it
                ' already held.
                m_BaseSat_K_D = Math.Round((((BaseSat_K_D * Convert.ToDouble(rglK.Desired.Value)) / 780) / BaseSat_Mg_F) * 100 / 1.123, 1)
            End If
            ' Desired Na and H come from the SoilMate recommendation percentages, not from analyte
            ' results.
            m_BaseSat_Na_D = Convert.ToDouble(m_localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.SodiumBaseSatPct.Value)
            m_BaseSat_H_D = Convert.ToDouble(m_localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.ExchHPct.Value)
            ' Other is whatever is left to reach 100 and is not clamped. Ca 68, Mg 17.8, K 4.5, Na
            ' 2 and H 5 leave 2.7, and a total above 100 gives a negative share.
            m_BaseSat_Oth_D = 100 - (m_BaseSat_Ca_D + m_BaseSat_Mg_D + m_BaseSat_K_D + m_BaseSat_Na_D + m_BaseSat_H_D)
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1).Value = m_BaseSat_Ca_D
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 2).Value = m_BaseSat_Mg_D
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 3).Value = m_BaseSat_K_D
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 4).Value = m_BaseSat_Na_D
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 5).Value = m_BaseSat_Oth_D
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 6).Value = m_BaseSat_H_D

            ' Row 4 repeats the headers between the Desired row (3) and the Found row (5), and
            ' leaves column 10 empty.
            iRow += 1
            PBSES_CAT_ANALYTEID = 10
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1).Value = "Ca"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 2).Value = "Mg"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 3).Value = "K"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 4).Value = "Na"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 5).Value = "Other"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 6).Value = "H"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 7).Value = "Totals"
            ' The found shares are rounded to one decimal before Other is worked out, so Other
            ' fills the rounded total up to 100.
            BaseSat_Ca = Math.Round(m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing).Value, 1)
            BaseSat_Mg = Math.Round(m_localRecommendationEvaluation.getAnalyteValue(MG_1020, Nothing).Value, 1)
            BaseSat_K = Math.Round(m_localRecommendationEvaluation.getAnalyteValue(K_25, Nothing).Value, 1)
            BaseSat_Na = Math.Round(m_localRecommendationEvaluation.getAnalyteValue(NA_0530, Nothing).Value, 1)
            BaseSat_H = Math.Round(m_localRecommendationEvaluation.getAnalyteValue(EXCH_H, Nothing).Value, 1)
            BaseSat_Oth = 100 - (BaseSat_Ca + BaseSat_Mg + BaseSat_K + BaseSat_Na + BaseSat_H)

            iRow += 1
            PBSES_CAT_ANALYTEID = 10
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).Value = "Found"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1).Value = BaseSat_Ca
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 2).Value = BaseSat_Mg
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 3).Value = BaseSat_K
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 4).Value = BaseSat_Na
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 5).Value = BaseSat_Oth
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 6).Value = BaseSat_H

            ' BASE
            iRow = 10
            ' A second, vertical copy of the desired shares starts at row 10, with labels in
            ' column 10 and values in column 11. Rows 11 to 16 follow the order Mg, K, Na, H,
            ' Other, Ca, which differs from the horizontal table.
            PBSES_CAT_ANALYTEID = 10
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Desired"

            ' desired
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Mg"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = m_BaseSat_Mg_D
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "K"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = m_BaseSat_K_D
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Na"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = m_BaseSat_Na_D
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "H"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = m_BaseSat_H_D
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Other"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = m_BaseSat_Oth_D
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Ca"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = m_BaseSat_Ca_D

            ' Found
            iRow = 10
            ' The vertical Found copy uses the same rows 10 to 16 and the same order. Its labels
            ' go in column PBSES_ANALYTEID, with each value one column to the right.
            PBSES_CAT_ANALYTEID = PBSES_ANALYTEID
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Found"
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Mg"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = BaseSat_Mg
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "K"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = BaseSat_K
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Na"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = BaseSat_Na
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "H"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = BaseSat_H
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Other"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = BaseSat_Oth
            iRow += 1
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID).value = "Ca"
            sheet.Cells(iRow, PBSES_CAT_ANALYTEID + 1) = BaseSat_Ca

        End If
    End Sub

#End Region
End Class
