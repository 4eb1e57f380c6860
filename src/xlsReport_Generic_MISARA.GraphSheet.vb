' Lays out a one-page soil analysis report on the first worksheet: a logo and title, customer and
' sample header fields, analyte rows with unit, desired level and found value, a block of kg/ha
' requirements, a footer legend, and three charts. A single rowIndex cursor moves down the sheet,
' and most analyte groups are separated by 6-point spacer rows. Optional rows such as TEC and
' Olsen phosphorus still advance the cursor when skipped, so the rows below keep their places.
' Customer details and crop targets come from LINQ queries, analyte values from
' m_localRecommendationEvaluation, and requirement figures from m_evaluationModelSMGeneric. The
' bar and pie charts are linked to fixed ranges on the fourth worksheet of _oWorkbook, and
' writeBarChartBorder runs last, after every row and chart is placed.
Imports Microsoft.Office.Interop

Partial Public Class xlsReport_Generic_MISARA

    ''' <summary>
    ''' Reads the fields m_localRecommendationEvaluation, m_evaluationModelSMGeneric and the
    ''' m_BaseSat_*_D desired percentages. _oWorkbook must already have at least four worksheets,
    ''' because the charts near the end take their data from Worksheets(4).
    ''' </summary>
    Private Sub BuildGraphSheet()
        ' The target sheet comes from the Excel application's Worksheets collection, which belongs
        ' to its active workbook. The chart data sheet is taken from _oWorkbook directly.
        Dim sheet As Excel.Worksheet = CType(_oExcelApp.Worksheets(1), Excel.Worksheet)
        ' Every "\bin" is cut from the application path, so "C:\App\bin\" becomes "C:\App\", and
        ' the image is read from "C:\App\Graphics\MISARA.png". The msoFalse/msoCTrue pair embeds
        ' the picture rather than linking it. The saved workbook therefore does not need the file.
        ' It sits at 8,8 points and is 120 x 120 points.
        sheet.Shapes.AddPicture(Replace(ApplicationPath(), "\bin", "") & "Graphics\MISARA.png", _
                                Microsoft.Office.Core.MsoTriState.msoFalse, _
                                Microsoft.Office.Core.MsoTriState.msoCTrue, 8, 8, 120, 120)
        Dim rowIndex As Integer = 0

        ' Header fields start on row 4. Tracing the increments below gives labels on 4, values on
        ' 5, sample on 7 and 8, lab/date on 10, column headings on 12, a spacer on 13 and the
        ' first analyte on 14. The hardcoded scale label written to row 14 further down depends on
        ' this count.
        rowIndex = 4

        ' The title goes in C1 at 22 points, bold and crimson. ColorTranslator.ToOle turns the
        ' .NET colour into the OLE colour integer that Excel's Font.Color expects.
        sheet.Cells(1, 3).Value = "Premium Soil Analysis"
        sheet.Range(sheet.Cells(1, 3), sheet.Cells(1, 3)).Font.Size = 22
        setBoldRange(sheet, 1, 3, 1, 3)
        sheet.Range(sheet.Cells(1, 3), sheet.Cells(1, 3)).Font.Color = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Crimson)

        ' Each header pair puts a bold label in column C and another in column I, with the
        ' matching values written one row below.
        sheet.Cells(rowIndex, 3).Value = "Customer:"
        sheet.Cells(rowIndex, 9).Value = "Agent:"
        setBoldRange(sheet, rowIndex, 3, rowIndex, 3)
        setBoldRange(sheet, rowIndex, 9, rowIndex, 9)

        rowIndex = rowIndex + 1

        ' ----------------------------------------------------------------
        ' retrieve order data
        Dim dataContext As SoilMate.Linq.SoilMate_LinqDataContext = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        ' FirstOrDefault returns Nothing when no lab test matches the evaluation's ID. The
        ' customer and agent value cells then stay blank, but their row is still consumed.
        Dim oLabTest As SoilMate.Linq.LabTest = ( _
            From x In dataContext.LabTests _
            Where x.LabTestID = m_localRecommendationEvaluation.LabTest.ID).FirstOrDefault()

        If oLabTest IsNot Nothing Then
            ' get customer
            Dim oFarm As SoilMate.Linq.Farm = (From x In dataContext.PaddockSections Where x.PaddockSectionID = oLabTest.PaddockSection.PaddockSectionID Select x.ManagementZone.Paddock.Farm).FirstOrDefault()
            If oFarm IsNot Nothing Then
                ' Writes the contact's first name and surname with the farm name in brackets, and
                ' no space before the bracket. The agent cell is filled only on this same path, so
                ' it is blank whenever the farm is not found.
                sheet.Cells(rowIndex, 3).Value = oFarm.Contact.FirstName & " " & oFarm.Contact.Surname & "(" & oFarm.FarmName & ")"
                sheet.Cells(rowIndex, 9).Value = g_currentUserAdviserName
            End If
        End If

        ' Skipping two rows leaves one blank row between the customer block and the sample block.
        rowIndex = rowIndex + 2


        sheet.Cells(rowIndex, 3).Value = "Sample Name:"
        sheet.Cells(rowIndex, 9).Value = "Crop:"
        setBoldRange(sheet, rowIndex, 3, rowIndex, 3)
        setBoldRange(sheet, rowIndex, 9, rowIndex, 9)
        rowIndex = rowIndex + 1

        ' The lab test barcode fills the Sample Name field, and the evaluation's crop text fills
        ' Crop.
        sheet.Cells(rowIndex, 3).Value = m_localRecommendationEvaluation.LabTest.Barcode
        sheet.Cells(rowIndex, 9).Value = m_localRecommendationEvaluation.Evaluation.CropText
        rowIndex = rowIndex + 2

        sheet.Cells(rowIndex, 3).Value = "Lab No:"
        sheet.Cells(rowIndex, 9).Value = "Date:"
        setBoldRange(sheet, rowIndex, 3, rowIndex, 3)
        setBoldRange(sheet, rowIndex, 9, rowIndex, 9)
        ' Today's date goes in column J as day, abbreviated month and four-digit year. It is the
        ' print date, not a date read from the lab test.
        sheet.Cells(rowIndex, 10).Value = Format(Now(), "dd-MMM-yyyy")

        ' Widths are in Excel character units. Column 6 at 0.67 works as a hairline gap, and
        ' columns 12 and 13 keep Excel's default width.
        sheet.Columns(1).ColumnWidth = 3
        sheet.Columns(2).ColumnWidth = 22.43
        sheet.Columns(3).ColumnWidth = 5
        sheet.Columns(4).ColumnWidth = 10.14
        sheet.Columns(5).ColumnWidth = 8.86
        sheet.Columns(6).ColumnWidth = 0.67
        sheet.Columns(7).ColumnWidth = 8.71
        sheet.Columns(8).ColumnWidth = 7.86
        sheet.Columns(9).ColumnWidth = 9.71
        sheet.Columns(10).ColumnWidth = 9.71
        sheet.Columns(11).ColumnWidth = 9.71
        sheet.Columns(14).ColumnWidth = 10.86

        ' leave two rows under the date
        rowIndex = rowIndex + 2
        ' The column-heading row is 26.25 points tall so that the wrapped "Desired Level" and
        ' "Level Found" headings fit on two lines.
        sheet.Rows(rowIndex).rowHeight = 26.25
        sheet.Cells(rowIndex, 3).Value = "Unit"

        sheet.Cells(rowIndex, 4).Value = "Desired Level"
        sheet.Range(sheet.Cells(rowIndex, 4), sheet.Cells(rowIndex, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        sheet.Cells(rowIndex, 4).WrapText = True

        sheet.Cells(rowIndex, 5).Value = "Level Found"
        sheet.Cells(rowIndex, 5).WrapText = True
        sheet.Range(sheet.Cells(rowIndex, 5), sheet.Cells(rowIndex, 5)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        rowIndex = rowIndex + 1
        ' Row heights are in points. Each 6-point row is a visual spacer, and two in a row (as
        ' after pH) give a wider break between groups.
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        sheet.Rows(rowIndex).rowHeight = 14.25
        ' TEC is written only when the analyte has a value; otherwise its row stays blank and the
        ' cursor still moves on. The leading apostrophe in "'12 - 25" makes Excel store the text
        ' literally instead of parsing it.
        If m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY).HasValue Then
            WriteBarChartData(sheet, rowIndex, "Total Exchange Capacity (TEC)", _
                                  "", _
                                  "'12 - 25", _
                              m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY).Value)
        End If
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        sheet.Rows(rowIndex).rowHeight = 14.25
        ' Organic matter, pH, nitrogen, sulphate and many later rows read .Value with no HasValue
        ' check. They therefore need the evaluation to hold these analytes.
        WriteBarChartData(sheet, rowIndex, "Colloidal Organic Matter", _
                              "%", _
                              "4.0 - 6.0", _
                          m_localRecommendationEvaluation.getAnalyteValue(COLLOIDAL_ORGANIC_MATTER).Value)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        sheet.Rows(rowIndex).rowHeight = 14.25
        WriteBarChartData(sheet, rowIndex, "ph (Water)", _
                              "", _
                              "6.0 - 6.5", _
                          m_localRecommendationEvaluation.getAnalyteValue(PH_WATER).Value)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 14.25
        WriteBarChartData(sheet, rowIndex, "Nitrogen (N)", _
                              "kg/ha", _
                              "90 - 120", _
                          m_localRecommendationEvaluation.getAnalyteValue(NITROGEN).Value)
        ' The NO3 and NH3 sub-rows follow nitrogen directly, with no spacer. Their labels are
        ' indented with three spaces to show they belong to it.
        rowIndex = rowIndex + 1

        Dim dblNO3 As Double = 0

        If m_localRecommendationEvaluation.getAnalyteValue(NO3).HasValue Then
            dblNO3 = m_localRecommendationEvaluation.getAnalyteValue(NO3).Value
        End If
        ' Anything at or below 0.001, including a missing value (which stays 0), prints "*"
        ' instead of a number. For example, 0.0005 shows "*" and 0.002 shows 0.002. The footer
        ' explains the asterisk as a test that was not requested.
        If dblNO3 > 0.001 Then
            WriteBarChartData(sheet, rowIndex, "   NO3", _
                                  "mg/kg", _
                                   "", dblNO3)
        Else
            WriteBarChartData(sheet, rowIndex, "   NO3", _
                                 "mg/kg", _
                                  "", "*")
        End If
        rowIndex = rowIndex + 1

        Dim dblNH3 As Double = 0

        If m_localRecommendationEvaluation.getAnalyteValue(NH3).HasValue Then
            dblNH3 = m_localRecommendationEvaluation.getAnalyteValue(NH3).Value
        End If
        If dblNH3 > 0.001 Then
            WriteBarChartData(sheet, rowIndex, "   NH3", _
                                  "mg/kg", _
                                    "", dblNH3)
        Else
            WriteBarChartData(sheet, rowIndex, "   NH3", _
                                 "mg/kg", _
                                 "", "*")
        End If
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        sheet.Rows(rowIndex).rowHeight = 14.25
        ' The displayed target "20-30" ends at the same 30 used further down to work out the
        ' sulphur requirement.
        WriteBarChartData(sheet, rowIndex, "Sulphate (S)", _
                              "mg/kg", _
                              "20-30", _
                          m_localRecommendationEvaluation.getAnalyteValue(SULPHATES).Value)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' Phosphorus Olsen
        Dim phaseChartTarget As String = "" ' build string of min and max desired levels for olsen phosphorus
        ' Looks up the first Ref_Generic_Lookups row for this crop and the Olsen analyte. If there
        ' is none, the target text stays empty and the row shows no desired level.
        Dim crop As SoilMate.Linq.Ref_Generic_Lookup = ( _
            From x In dataContext.Ref_Generic_Lookups _
            Where x.CropID = m_localRecommendationEvaluation.Evaluation.CropID _
            And x.AnalyteID = POLSEN).FirstOrDefault()

        If crop IsNot Nothing Then
            Dim targetMin As Double = 0
            Dim targetMax As Double = 0
            ' Desired is converted to Double and rounded with Math.Round's default to-even rule,
            ' then widened by 5 either way. A value of 22.4 gives "17 - 27", and 22.5 rounds to 22
            ' and gives the same text.
            targetMin = Math.Round(CDbl(crop.Desired)) - 5
            targetMax = Math.Round(CDbl(crop.Desired)) + 5
            phaseChartTarget = targetMin & " - " & targetMax
        End If

        Dim dblPOlsen As Double
        dblPOlsen = m_localRecommendationEvaluation.getAnalyteValue(POLSEN).Value
        sheet.Rows(rowIndex).rowHeight = 14.25
        ' The Olsen row is written only above 0.00001. At zero the row is left blank, but the
        ' spacer and cursor moves below still run.
        If dblPOlsen > 0.00001 Then
            WriteBarChartData(sheet, rowIndex, "Phosphorus (Olsen)", _
                                  "mg/kg", _
                                  phaseChartTarget, _
                              dblPOlsen)
        End If
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' Phosphorus Bray 2
        Dim dblPBray2 As Double
        dblPBray2 = m_localRecommendationEvaluation.getAnalyteValue(P_BRAY2).Value

        Dim dblPFound As Double
        dblPFound = m_localRecommendationEvaluation.getAnalyteValue(P_FOUND).Value

        ' Bray 2 divided by 2.2 and rounded is passed as the desired level, and P_FOUND as the
        ' found value. A Bray 2 of 55 gives 25.
        WriteBarChartData(sheet, rowIndex, "Phosphorus (Bray 2)", _
                         "kg/ha", _
                         Math.Round(dblPBray2 / 2.2), _
                         dblPFound)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' Phosphorus Deficit
        WriteBarChartDataDeficit(sheet, rowIndex, "Deficit", _
                        "kg/ha", _
                        Math.Round(dblPBray2 / 2.2) - dblPFound)
        rowIndex = rowIndex + 1
        ' Phoshorus Recovery
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 14.25
        WriteBarChartData(sheet, rowIndex, "Phosphate Recovery", _
                              "%", _
                              "100", _
                          m_localRecommendationEvaluation.getAnalyteValue(P_RECOVERY).Value)
        rowIndex = rowIndex + 1

        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' Above the cation rows, this heading row relabels column D as ppm and column E as kg/ha.
        sheet.Cells(rowIndex, 4).Value = "ppm"
        sheet.Cells(rowIndex, 5).Value = "kg/ha"
        sheet.Range(sheet.Cells(rowIndex, 4), sheet.Cells(rowIndex, 5)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        rowIndex = rowIndex + 1

        ' Each cation row passes the same analyte twice: scaled by 0.89 and halved as the third
        ' argument, and raw as the fourth. A desired calcium of 1000 gives 445 and 1000. The
        ' "Found" row below repeats this for the found analyte.
        WriteBarChartData(sheet, rowIndex, "Calcium (Ca)", _
                              "Desired", _
                              m_localRecommendationEvaluation.getAnalyteValue(CA_DESIRED) * (0.89) / 2, _
                          m_localRecommendationEvaluation.getAnalyteValue(CA_DESIRED).Value)
        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "", _
                              "Found", _
                              m_localRecommendationEvaluation.getAnalyteValue(CA_FOUND) * (0.89) / 2, _
                          m_localRecommendationEvaluation.getAnalyteValue(CA_FOUND).Value)
        rowIndex = rowIndex + 1
        ' Desired minus found is passed unclamped, so a surplus appears as a negative deficit.
        ' Magnesium and potassium below follow the same three-row pattern.
        WriteBarChartDataDeficit(sheet, rowIndex, "Deficit", _
                                  "kg/ha", _
                                  m_localRecommendationEvaluation.getAnalyteValue(CA_DESIRED) - _
                                    m_localRecommendationEvaluation.getAnalyteValue(CA_FOUND))

        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        WriteBarChartData(sheet, rowIndex, "Magnesium (Mg)", _
                              "Desired", _
                              m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED) * (0.89) / 2, _
                          m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED).Value)
        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "", _
                              "Found", _
                              m_localRecommendationEvaluation.getAnalyteValue(MG_FOUND) * (0.89) / 2, _
                          m_localRecommendationEvaluation.getAnalyteValue(MG_FOUND).Value)
        rowIndex = rowIndex + 1
        WriteBarChartDataDeficit(sheet, rowIndex, "Deficit", _
                                 "kg/ha", _
                                 m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED) - _
                                 m_localRecommendationEvaluation.getAnalyteValue(MG_FOUND))
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "Potassium (K)", _
                              "Desired", _
                              m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED) * (0.89) / 2, _
                          m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED).Value)
        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "", _
                              "Found", _
                              m_localRecommendationEvaluation.getAnalyteValue(K_FOUND) * (0.89) / 2, _
                          m_localRecommendationEvaluation.getAnalyteValue(K_FOUND).Value)
        rowIndex = rowIndex + 1
        WriteBarChartDataDeficit(sheet, rowIndex, "Deficit", _
                                 "kg/ha", _
                                 m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED) - _
                                 m_localRecommendationEvaluation.getAnalyteValue(K_FOUND))

        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' Sodium has only a Found row and no Desired or Deficit rows, using the same 0.89/2
        ' scaling.
        WriteBarChartData(sheet, rowIndex, "Sodium (Na)", _
                              "Found", _
                              m_localRecommendationEvaluation.getAnalyteValue(SODIUM) * (0.89) / 2, _
                          m_localRecommendationEvaluation.getAnalyteValue(SODIUM).Value)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' A missing chloride value is written as 0 rather than "*", unlike cobalt, molybdenum and
        ' aluminium.
        If m_localRecommendationEvaluation.getAnalyteValue(CHLORIDES).HasValue Then
            WriteBarChartData(sheet, rowIndex, "Chlorides (Cl)", _
                              "mg/kg", _
                              "<200", _
                              m_localRecommendationEvaluation.getAnalyteValue(CHLORIDES).Value)
        Else
            WriteBarChartData(sheet, rowIndex, "Chlorides (Cl)", _
                              "mg/kg", _
                              "<200", _
                              0)
        End If
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        WriteBarChartData(sheet, rowIndex, "Salinity EC 1:5", _
                              "ds/m", _
                              "<0.15", _
                              m_localRecommendationEvaluation.getAnalyteValue(SALINITY).Value)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' cobalt
        If m_localRecommendationEvaluation.getAnalyteValue(COBALT) > 0.001 Then
            WriteBarChartData(sheet, rowIndex, _
                                  "Cobalt (Co)", _
                                  "ppm", _
                                  ">1.5", _
                                  m_localRecommendationEvaluation.getAnalyteValue(COBALT).Value)
        Else
            WriteBarChartData(sheet, rowIndex, _
                                 "Cobalt (Co)", _
                                 "ppm", _
                                 ">1.5", _
                                 "*")
        End If
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' boron
        phaseChartTarget = ""
        ' The boron target reuses crop with a new query. Its text is ">" plus Desired as stored,
        ' with no rounding, and it is empty when the crop has no boron lookup row.
        crop = (From x In dataContext.Ref_Generic_Lookups Where x.CropID = m_localRecommendationEvaluation.Evaluation.CropID And x.AnalyteID = BORON).FirstOrDefault()
        If crop IsNot Nothing Then
            phaseChartTarget = ">" & crop.Desired
        End If
        WriteBarChartData(sheet, rowIndex, _
                              "Boron (B)", _
                              "ppm", _
                              phaseChartTarget, _
                              m_localRecommendationEvaluation.getAnalyteValue(BORON).Value)

        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        WriteBarChartData(sheet, rowIndex, "Iron (Fe)", _
                              "ppm", _
                              "100 - 400", _
                          m_localRecommendationEvaluation.getAnalyteValue(IRON).Value)

        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        WriteBarChartData(sheet, rowIndex, "Manganese (Mn)", _
                              "ppm", _
                              "80 - 140", _
                          m_localRecommendationEvaluation.getAnalyteValue(MANGANESE).Value)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        WriteBarChartData(sheet, rowIndex, "Copper (Cu)", _
                              "ppm", _
                              ">2.0", _
                          m_localRecommendationEvaluation.getAnalyteValue(COPPER).Value)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        WriteBarChartData(sheet, rowIndex, "Zinc (Zn)", _
                              "ppm", _
                              ">8.0", _
                          m_localRecommendationEvaluation.getAnalyteValue(ZINC).Value)
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' molybdenum
        If m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM) > 0.0001 Then
            WriteBarChartData(sheet, rowIndex, "Molybdenum (Mo)", _
                                  "ppm", _
                                  "0.8 - 2.0", _
                              m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM).Value)
        Else
            WriteBarChartData(sheet, rowIndex, "Molybdenum (Mo)", _
                                 "ppm", _
                                 "0.8 - 2.0", _
                                 "*")
        End If
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        If m_localRecommendationEvaluation.getAnalyteValue(ALUMINIUM) > 0.0001 Then
            WriteBarChartData(sheet, rowIndex, "Aluminium (Al)", _
                                  "ppm", _
                                  "<2.0", _
                              m_localRecommendationEvaluation.getAnalyteValue(ALUMINIUM).Value)
        Else
            WriteBarChartData(sheet, rowIndex, "Aluminium (Al)", _
                                  "ppm", _
                                  "<2.0", _
                                  "*")
        End If
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6

        ' These found base saturation percentages feed the Ca:Mg ratio, the Other Bases figure and
        ' the six base saturation rows.
        Dim dblNTSCa As Double = m_localRecommendationEvaluation.getAnalyteValue(CA_6070).Value
        Dim dblNTSMg As Double = m_localRecommendationEvaluation.getAnalyteValue(MG_1020).Value
        Dim dblNTSK As Double = m_localRecommendationEvaluation.getAnalyteValue(K_25).Value
        Dim dblNTSNa As Double = m_localRecommendationEvaluation.getAnalyteValue(NA_0530).Value
        Dim dblExchH As Double = m_localRecommendationEvaluation.getAnalyteValue(EXCH_H).Value
        ' Other Bases is whatever the five named percentages leave of 100. For example, 65 + 12 +
        ' 4 + 1 + 10 = 92 gives 8, and a total over 100 gives a negative figure.
        Dim dblOthersBase As Double = 100 - _
                                    (dblNTSCa + _
                                     dblNTSMg + _
                                     dblNTSK + _
                                     dblNTSNa + _
                                     dblExchH)
        ' The ratio row appears only when both Mg percentages are non-zero, so neither division
        ' has a zero divisor. With desired Ca 68 and Mg 12 it shows 5.67; with found 65 and 13 it
        ' shows 5. Only here does the cursor advance, so the rows below shift by one when the
        ' ratio is written.
        If m_BaseSat_Mg_D <> 0 Then
            If dblNTSMg <> 0 Then
                rowIndex = rowIndex + 1
                WriteBarChartData(sheet, rowIndex, "Ca:Mg RATIO", _
                                     "", _
                                     Math.Round((m_BaseSat_Ca_D / m_BaseSat_Mg_D), 2), _
                                     Math.Round((dblNTSCa / dblNTSMg), 2))
            End If
        End If

        ' TempRowIndex remembers this row so that the Additional Comments block can be written
        ' back up beside the base saturation rows, which start two rows below it.
        Dim TempRowIndex As Integer = rowIndex
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1

        ' Desired percentages come from the m_BaseSat_*_D fields, and found percentages from the
        ' evaluation's analytes.
        WriteBarChartData(sheet, rowIndex, "Calcium", "%Ca", m_BaseSat_Ca_D, dblNTSCa)
        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "Magnesium", "%Mg", m_BaseSat_Mg_D, dblNTSMg)

        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "Potassium", "%K", m_BaseSat_K_D, dblNTSK)

        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "Sodium", "%Na", m_BaseSat_Na_D, dblNTSNa)

        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "Other Bases", "%", m_BaseSat_Oth_D, dblOthersBase)

        rowIndex = rowIndex + 1
        WriteBarChartData(sheet, rowIndex, "Exchangeable Hydrogen", "%H", m_BaseSat_H_D, dblExchH)
        ' below the bar chart
        ' show additional comments

        rowIndex = TempRowIndex
        sheet.Cells(rowIndex, 7).Value = "Additional Comments"
        rowIndex = rowIndex + 2
        sheet.Cells(rowIndex, 7).Value = "The following show the kg/ha of deficient elements required to bring the soil to the ideal level:"


        Dim dblPBsES As Double = m_localRecommendationEvaluation.getAnalyteValue(PH_WATER).Value

        Dim dblP As Double
        ' A missing phosphorus requirement is shown as 0. The magnesium, potassium, calcium and
        ' trace element requirements below read .Value with no such fallback.
        If m_evaluationModelSMGeneric.Generic_P.HasValue Then
            dblP = m_evaluationModelSMGeneric.Generic_P.Value
        Else
            dblP = 0
        End If

        ' The magnesium figure is twice Generic_Mg, while potassium and calcium are used as they
        ' are. A Generic_Mg of 15 shows 30.
        Dim dblMg As Double = (m_evaluationModelSMGeneric.Generic_Mg * 2).Value
        Dim dblK As Double = m_evaluationModelSMGeneric.Generic_K.Value
        Dim dblCa As Double = m_evaluationModelSMGeneric.Generic_Ca.Value
        Dim dblS As Double = m_localRecommendationEvaluation.getAnalyteValue(SULPHATES).Value
        Dim dblSDif As Double
        ' The sulphur shortfall is measured against 30. A sulphate of 18 gives 12, and any value
        ' of 30 or more gives 0.
        If dblS > 30 Then
            dblSDif = 0
        Else
            dblSDif = 30 - dblS
        End If
        Dim dblB As Double = m_evaluationModelSMGeneric.CalcReq_B.Value
        Dim dblFe As Double = m_evaluationModelSMGeneric.CalcReq_Fe.Value
        Dim dblMn As Double = m_evaluationModelSMGeneric.CalcReq_Mn.Value
        Dim dblCu As Double = m_evaluationModelSMGeneric.CalcReq_Cu.Value
        Dim dblZn As Double = m_evaluationModelSMGeneric.CalcReq_Zn.Value
        Dim dblCoD As Double = 0
        Dim dblCoA As Double = 0
        ' Cobalt counts only when it is present and above 0.0001; otherwise dblCoA stays 0 and the
        ' full shortfall of 1.5 is required.
        If m_localRecommendationEvaluation.getAnalyteValue(COBALT).HasValue Then
            If m_localRecommendationEvaluation.getAnalyteValue(COBALT) > 0.0001 Then
                dblCoA = m_localRecommendationEvaluation.getAnalyteValue(COBALT).Value
            End If
        End If
        ' The shortfall is the distance from 1.5, forced to 0 above 1.5. A found 0.9 gives 0.6,
        ' 1.5 gives 0 and 2.0 gives 0.
        dblCoD = Math.Abs(1.5 - dblCoA)
        Dim dblCo As Double
        If dblCoA > 1.5 Then
            dblCo = 0
        Else
            dblCo = dblCoD
        End If

        Dim dblMoA As Double = 0
        Dim dblMoD As Double = 0
        If m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM).HasValue Then
            If m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM) > 0.0001 Then
                dblMoA = m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM).Value
            End If
        End If

        ' Molybdenum uses the same scheme against 1.2. A found 0.5 gives 0.7, a missing value
        ' gives 1.2 and a value of 1.3 gives 0.
        dblMoD = Math.Abs(1.2 - dblMoA)
        Dim dblMo As Double
        If dblMoA > 1.2 Then
            dblMo = 0
        Else
            dblMo = dblMoD
        End If

        rowIndex = rowIndex + 1
        WriteAdditionalComments(sheet, rowIndex, 7, "PHOSPHORUS", dblP)
        WriteAdditionalComments(sheet, rowIndex, 9, "BORON", dblB)
        WriteAdditionalComments2(sheet, rowIndex, 11, "COBALT", dblCoA, dblCo)

        rowIndex = rowIndex + 1
        WriteAdditionalComments(sheet, rowIndex, 7, "MAGNESIUM", dblMg)
        WriteAdditionalComments(sheet, rowIndex, 9, "IRON", dblFe)
        WriteAdditionalComments2(sheet, rowIndex, 11, "MOLYBDENUM", dblMoA, dblMo)

        rowIndex = rowIndex + 1
        WriteAdditionalComments(sheet, rowIndex, 7, "POTASSIUM", dblK)
        WriteAdditionalComments(sheet, rowIndex, 9, "MANGANESE", dblMn)

        rowIndex = rowIndex + 1
        WriteAdditionalComments(sheet, rowIndex, 7, "CALCIUM", dblCa)
        WriteAdditionalComments(sheet, rowIndex, 9, "COPPER", dblCu)

        rowIndex = rowIndex + 1
        WriteAdditionalComments(sheet, rowIndex, 7, "SULPHUR", dblSDif)
        WriteAdditionalComments(sheet, rowIndex, 9, "ZINC", dblZn)

        ' This spacer is row T+8, one below the last base saturation row T+7, so the footer clears
        ' both the base saturation rows and the comments block.
        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6

        ' Borders are drawn only after every row's content is in place.
        SetBorder1(sheet, PBSES_ANALYTEID, 2, rowIndex, 14)
        SetBorder1(sheet, PBSES_ANALYTEID, PBSES_ANALYTEID)
        SetBorder1(sheet, PCOLWELL_ANALYTEID, PHOSPHORUS)

        SetBorder2(sheet, 20, 34, "Anions")
        SetBorder2(sheet, CHLORIDES, 50, "Cations")
        SetBorder2(sheet, 51, 55, Nothing)
        SetBorder2(sheet, 56, 72, "Trace Elements")
        SetBorder2(sheet, 73, 82, "Base Saturation %")

        rowIndex = rowIndex + 1
        sheet.Rows(rowIndex).rowHeight = 6
        rowIndex = rowIndex + 1
        ' The footer legend explains the "*" and abbreviation markers used above. The leading
        ' apostrophes stop "=not deficient" and "=not requested" from being read as formulas.
        sheet.Cells(rowIndex, 2).Value = "*This test is available but not requested by client."
        sheet.Cells(rowIndex, 7).Value = "nd"
        sheet.Cells(rowIndex, 8).Value = "'=not deficient"
        sheet.Cells(rowIndex, 11).Value = "n req"
        sheet.Cells(rowIndex, 14).Value = "'=not requested"

        rowIndex = rowIndex + 1
        sheet.Cells(rowIndex, 2).Value = "Soil Laboratory, PO Box 100, 1 Example Street, SAMPLETOWN SA 5000 Tel 08 5550 0100 Fax 08 5550 0101"

        ' insert chart

        Dim chartX As Integer = 295
        ' Chart positions and sizes are in points from the sheet's top-left corner. The bar chart
        ' is 380 wide and 450 tall, and the two pies sit directly beneath it.
        Dim chartY As Integer = 198

        ' All three charts are linked to fixed ranges on this worksheet, so they show whatever
        ' those cells hold, not the values written on this sheet.
        Dim chartSheet As Excel.Worksheet = CType(_oWorkbook.Worksheets(4), Excel.Worksheet)

        Dim charts1 As Excel.ChartObjects
        Dim chartObj1 As Excel.ChartObject
        Dim myChart1 As Excel.Chart

        charts1 = CType(sheet.ChartObjects, Excel.ChartObjects)
        ' This is the first chart object added to the sheet; the two pie charts are added to the
        ' same collection below.
        chartObj1 = charts1.Add(chartX, chartY, 380, 450)
        ' The scale caption is hardcoded to row 14, the first analyte row traced from the header
        ' increments. It is merged across G:N so that it spans the columns the bar chart covers.
        sheet.Cells(14, 7).value = "Very Low           Low            Mid Range           High           Excessive"
        setBoldRange(sheet, 14, 7, 14, 7)
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).Orientation = 0
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).AddIndent = False
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).IndentLevel = 0
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).ShrinkToFit = False
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).ReadingOrder = Excel.Constants.xlContext
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).WrapText = False
        sheet.Range(sheet.Cells(14, 7), sheet.Cells(14, 14)).MergeCells = True
        ' Recolours 10 characters from position 31 of the caption. Which words change colour
        ' therefore depends on the exact spacing of the caption text.
        sheet.Cells(14, 7).characters(start:=31, Length:=10).font.color = -3394816

        myChart1 = chartObj1.Chart
        myChart1.ChartType = Microsoft.Office.Interop.Excel.XlChartType.xlBarClustered
        ' The bar series reads A3:B22 by columns, so the first column gives the category labels
        ' and the second the bar lengths.
        myChart1.SetSourceData(chartSheet.Range("A3:B22"), Microsoft.Office.Interop.Excel.XlRowCol.xlColumns)
        myChart1.HasLegend = False
        myChart1.ChartArea.Border.LineStyle = Excel.XlLineStyle.xlLineStyleNone

        ' The value axis keeps only major gridlines, with tick marks removed, giving a plain
        ' background grid behind the bars.
        With myChart1.Axes(Microsoft.Office.Interop.Excel.XlAxisType.xlValue, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary)
            .HasTitle = False
            .HasMajorGridlines = True
            .HasMinorGridlines = False
            .MajorTickMark = Excel.XlTickMark.xlTickMarkNone
            .MinorTickMark = Excel.XlTickMark.xlTickMarkNone
            .TickLabelPosition = Excel.XlTickMark.xlTickMarkNone
        End With
        ' A gap width of 55 makes the bars thicker than Excel's default spacing allows. They are
        ' filled solid green with a dark green outline.
        myChart1.ChartGroups(1).GapWidth = 55
        With myChart1.SeriesCollection(1)
            .format.fill.forecolor.RGB = RGB(0, 176, 80)
            .format.fill.solid
            .format.line.visible = True
            .format.line.forecolor.RGB = RGB(0, 51, 0)
        End With

        Dim chartObj2 As Excel.ChartObject
        Dim myChart2 As Excel.Chart

        ' The two pies are each 160 by 180 points and sit side by side at x and x+160 under the
        ' bar chart. Together they span 320 of its 380-point width.
        chartObj2 = charts1.Add(chartX, chartY + 450, 160, 180)
        myChart2 = chartObj2.Chart

        myChart2.ChartArea.Border.LineStyle = Excel.XlLineStyle.xlLineStyleNone
        myChart2.HasTitle = True
        myChart2.ChartTitle.Caption = "Desired Base Saturation"

        myChart2.ChartType = Microsoft.Office.Interop.Excel.XlChartType.xlPie
        ' The desired pie reads J11:K16 by columns. Its labels show the category name and
        ' percentage share but not the raw value, with leader lines to each slice.
        myChart2.SetSourceData(chartSheet.Range("J11:K16"), Microsoft.Office.Interop.Excel.XlRowCol.xlColumns)
        myChart2.HasLegend = False

        myChart2.SeriesCollection(1).applyDataLabels()
        myChart2.SeriesCollection(1).hasleaderlines = True

        myChart2.SeriesCollection(1).DataLabels.ShowCategoryName = True
        myChart2.SeriesCollection(1).DataLabels.ShowPercentage = True
        myChart2.SeriesCollection(1).DataLabels.ShowValue = False
        myChart2.SeriesCollection(1).format.line.visible = True
        myChart2.SeriesCollection(1).format.line.forecolor.rgb = RGB(0, 51, 0)

        Dim chartObj3 As Excel.ChartObject
        Dim myChart3 As Excel.Chart

        chartObj3 = charts1.Add(chartX + 160, chartY + 450, 160, 180)
        myChart3 = chartObj3.Chart

        myChart3.ChartArea.Border.LineStyle = Excel.XlLineStyle.xlLineStyleNone
        myChart3.HasTitle = True
        myChart3.ChartTitle.Caption = "Found Base Saturation"

        myChart3.ChartType = Microsoft.Office.Interop.Excel.XlChartType.xlPie
        ' The found pie is set up like the desired one but reads L11:M16, so the desired and found
        ' base saturation pies appear side by side.
        myChart3.SetSourceData(chartSheet.Range("L11:M16"), Microsoft.Office.Interop.Excel.XlRowCol.xlColumns)
        myChart3.HasLegend = False

        myChart3.SeriesCollection(1).applyDataLabels()
        myChart3.SeriesCollection(1).hasleaderlines = True

        myChart3.SeriesCollection(1).DataLabels.ShowCategoryName = True
        myChart3.SeriesCollection(1).DataLabels.ShowPercentage = True
        myChart3.SeriesCollection(1).DataLabels.ShowValue = False
        myChart3.SeriesCollection(1).format.line.visible = True
        myChart3.SeriesCollection(1).format.line.forecolor.rgb = RGB(0, 51, 0)

        ' The bar chart border is drawn last, after all rows and charts are on the sheet.
        writeBarChartBorder(sheet)
    End Sub

End Class
