' Builds the cotton petiole Excel report for the samples ticked in grdSamples. It loads their
' analyte results through the LINQ data context and uses COM interop to fill working sheets for
' nitrate, phosphate and potassium. Each working sheet holds reference bands, the measured values
' by day degree, LINEST and INTERCEPT fits that are read back into the code, and a chart. Each
' chart is copied through the clipboard onto a summary sheet, which also gets statuses, a sample
' table and comments. The summary is duplicated into a nitrogen-only copy before the user picks a
' file.
Imports SoilMate.Linq
Imports Microsoft.Office.Interop
Imports System.Threading

Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the workbook is saved or the save dialog is cancelled. Returns False when
    ''' a nutrient lookup fails, the save fails, an exception is caught, or the older-Excel fallback
    ''' ran. Every exit passes through the interop cleanup and the culture restore below.
    ''' </summary>
    Private Function doExport() As Boolean
        'change to US culture which avoids delimiters etc to cause issues
        ' current culture must be changed to avoid issue when Excel installation is using use another culture 
        'i.e. use "," as decimal separator
        Dim currentCulture As Thread = System.Threading.Thread.CurrentThread
        ' Kept so the outer Finally can put the thread's culture back on every path out of the
        ' method, including the early Return statements inside the nutrient loops.
        Dim oldCulture As System.Globalization.CultureInfo = currentCulture.CurrentCulture

        Try
            ' This culture stays in force for every interop call and every formula string written
            ' below.
            currentCulture.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            ' Counts every grid row, including the fixed header rows, so the check below can skip
            ' the header rows by index.
            Dim row As Integer = 0
            Dim selectedLabTests As New List(Of LabTestDayDegree)

            ' Rows below Rows.Fixed that have isSelected ticked become LabTestDayDegree entries
            ' pairing the lab test ID with its day degrees. The list keeps grid order, and that
            ' order fixes the row order on every working sheet and in the summary table.
            For Each r As C1.Win.C1FlexGrid.Row In grdSamples.Rows
                If row >= grdSamples.Rows.Fixed Then
                    If r("isSelected") = True Then
                        selectedLabTests.Add(New LabTestDayDegree(CInt(r("labtestid")), CDec(r("dayDegree"))))
                    End If
                End If
                row += 1
            Next

            Dim db As New SoilMate_LinqDataContext(g_connectionString)

            ' A new list holding the same entries in the same order; no entries are removed or
            ' merged.
            Dim distinctLabTests = selectedLabTests.Select(Function(x) x).ToList

            ' IDs used to filter the query below; LINQ to SQL turns Contains on a local list into
            ' an IN clause, so the filtering happens in the database.
            Dim selectedLabTestIDs = distinctLabTests.Select(Function(x) x.LabTestID).ToList

            ' One record per analyte result of each selected test, with the analyte type, order
            ' and description, sample date and barcode; Distinct drops records that are identical
            ' in every projected field.
            Dim Analytes = (From LabTestsAnalytes In db.LabTestAnalytes
                            Where selectedLabTestIDs.Contains(LabTestsAnalytes.LabTestID)
                            Order By LabTestsAnalytes.LabTestID, LabTestsAnalytes.Ref_Analyte.AnalyteOrder
                            Select LabTestsAnalytes.LabTestID, LabTestsAnalytes.AnalyteID, LabTestsAnalytes.Ref_Analyte.AnalyteTypeID, LabTestsAnalytes.LabTest.SampleDate, LabTestsAnalytes.Ref_Analyte.AnalyteOrder, Analyte = LabTestsAnalytes.Ref_Analyte.Description, LabTestsAnalytes.ResultValue, LabTestsAnalytes.ResultText, LabTestsAnalytes.LabTest.Barcode).Distinct.ToList()

            ' Joins in memory so each result carries the day degrees taken from the grid, sorted
            ' by sample date then test ID. A selected test with no analyte rows yields nothing
            ' here, so every lookup below must cope with a missing test.
            Dim analytesData = (From y In distinctLabTests
                                Join x In Analytes On y.LabTestID Equals x.LabTestID
                                Order By x.SampleDate, x.LabTestID
                                Select x.LabTestID, x.AnalyteID, x.AnalyteTypeID, x.SampleDate, x.AnalyteOrder, x.Analyte, x.ResultValue, y.DayDegrees, x.Barcode).ToList

            ' Declared outside the Try so the Finally can close whatever was created, even when a
            ' step fails halfway.
            Dim myExcelApp As Excel.Application = Nothing
            Dim myExcelWorkbook As Excel.Workbook = Nothing
            Dim myExcelWorksheet As Excel.Worksheet = Nothing

            Try
                'open application
                myExcelApp = New Excel.ApplicationClass

                ' Takes the major number before the first dot of Version; for example, "12.0"
                ' gives 12. A version string with no dot makes Substring throw, which the outer
                ' Catch reports.
                m_nExcelVersion = Integer.Parse(myExcelApp.Version.Substring(0, myExcelApp.Version.IndexOf("."c)))

                If Not myExcelApp Is Nothing Then
                    'disable the Chart Tab if the Real Excel is not present
                    If m_nExcelVersion < 11 Then
                        ' Below major version 11, the chart option is turned off, Excel is quit
                        ' and released, and doExportNoMSExcel builds the export instead. Exit Try
                        ' then jumps to the Finally, so the method ends by returning False.
                        disableChartOption()
                        MessageBox.Show("No Excel 2003 or later version installation is detected on the local machine." & vbCrLf & "Cotton Petiole chart option is disabled.")

                        'release chart wizard interop variable
                        If Not myExcelApp Is Nothing Then myExcelApp.Quit()
                        myExcelApp = Nothing

                        doExportNoMSExcel()
                        Exit Try
                    End If

                End If


                'add workbook
                myExcelWorkbook = myExcelApp.Workbooks.Add

                'create new worksheet
                Dim max_ws As Integer = 0
                ' Tops the new workbook up to five sheets; for example, a default of three sheets
                ' adds two. With five or more sheets, nothing is added. Later steps reach sheets 2
                ' and 3 by index.
                max_ws = 5 - myExcelWorkbook.Worksheets.Count
                Dim iws As Integer = 0
                For iws = 1 To max_ws
                    myExcelWorkbook.Worksheets.Add()
                Next iws

                'assign to worksheet variable
                myExcelWorksheet = CType(myExcelWorkbook.Worksheets(1), Excel.Worksheet)
                ' Named Report so later steps can fetch the summary sheet by name after other
                ' sheets are inserted and reordered.
                myExcelWorksheet.Name = "Report"

                'show excel server - false for release
                myExcelApp.Visible = False
                '-------------------------------------------------------------------------
                ' Export data into workbook page - Customize export format based on needs!!!
                '-------------------------------------------------------------------------


                Dim org As Organisation = Nothing
                Dim oFarm As Farm = Nothing
                Dim oPaddock As Paddock = Nothing
                Dim oLabTest As Linq.LabTest = Nothing
                Dim header As String = ""
                Dim METstation As String = ""

                ' Fill excel worksheet cells with data, starting at Cell 1,1 i.e A1
                header = "Cotton Petiole Report"
                ' Read once and written to both the page-one header here and the page-two header
                ' on rows 39 to 43.
                METstation = Me.txtMETStation.Text

                myExcelWorksheet.Cells(1, 1) = header
                myExcelWorksheet.Range(myExcelWorksheet.Cells(1, 1), myExcelWorksheet.Cells(1, 1)).Font.Size = 14
                myExcelWorksheet.Range(myExcelWorksheet.Cells(1, 1), myExcelWorksheet.Cells(1, 1)).Font.Bold = True
                ' hh and tt give a 12-hour clock with the AM/PM designator of the en-US culture
                ' set above.
                myExcelWorksheet.Cells(1, 11) = "Date Generated : " & Format(Now, "dd-MM-yyyy hh:mm tt")
                myExcelWorksheet.Cells(2, 11) = "Page 1 of 2"
                myExcelWorksheet.Range(myExcelWorksheet.Cells(1, 9), myExcelWorksheet.Cells(2, 9)).Font.Size = 9
                myExcelWorksheet.Range(myExcelWorksheet.Cells(1, 9), myExcelWorksheet.Cells(2, 9)).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

                myExcelWorksheet.Cells(2, 1) = "Trading Name : "
                myExcelWorksheet.Cells(2, 3) = m_TradingName
                myExcelWorksheet.Cells(3, 1) = "Farm Name : "
                myExcelWorksheet.Cells(3, 3) = m_FarmName
                myExcelWorksheet.Cells(4, 1) = "Paddock Name : "
                myExcelWorksheet.Cells(4, 3) = m_PaddockName
                myExcelWorksheet.Cells(6, 1) = "MET Station : "
                myExcelWorksheet.Cells(6, 3) = METstation
                ' A range from column 3 back to column 2 covers B6:C6, so both cells beside the
                ' label are bold maroon.
                myExcelWorksheet.Range(myExcelWorksheet.Cells(6, 3), myExcelWorksheet.Cells(6, 2)).Font.Bold = True
                myExcelWorksheet.Range(myExcelWorksheet.Cells(6, 3), myExcelWorksheet.Cells(6, 2)).Font.Color = ColorTranslator.ToOle(Color.Maroon)

                myExcelWorksheet.Cells(ANALYTE_ROW_START, 1) = "Sample Date"
                myExcelWorksheet.Cells(11, 1) = "Day Degrees"
                myExcelWorksheet.Cells(12, 1) = "Nitrate-N"
                myExcelWorksheet.Cells(13, 1) = "Phosphate-P"
                myExcelWorksheet.Cells(PLOT_INCROPN_COL_START, 1) = "Potassium"

                Dim nn3Row As Integer = 0
                Dim irow As Integer = 0
                Dim j As Integer = 0
                Dim k As Integer = 0
                Dim P_H2o As Nullable(Of Decimal) = Nothing

                ' After the five-sheet top-up this test never adds a sheet, but it guards the
                ' index lookup on the next line.
                If myExcelWorkbook.Sheets.Count < 2 Then myExcelWorkbook.Worksheets.Add()
                myExcelWorksheet = myExcelWorkbook.Sheets(2)
                ' The Nitrogen sheet holds the reference bands, the measured plot data, the
                ' nitrate fits and the first chart with its source ranges.
                myExcelWorksheet.Name = "Nitrogen"
                ' Rows 4 to 10 list crop stages with their day degrees in column 2 and the Excess,
                ' Lower Opt and Deficient nitrate limits in columns 3 to 5. k ends at 10 after the
                ' last stage.
                k = 3
                myExcelWorksheet.Cells(k, 2) = "Day Degrees"
                k += 1
                myExcelWorksheet.Cells(k, 1) = "Sowing"
                myExcelWorksheet.Cells(k, 2) = 0
                myExcelWorksheet.Cells(k, 3) = "Excess"
                myExcelWorksheet.Cells(k, 4) = "Lower Opt"
                myExcelWorksheet.Cells(k, 5) = "Deficient"
                ' Columns 30 and 31 on rows 4 to 7 hold day-degree and value pairs for the stage
                ' markers; drawStages is later pointed at row 4, column 30.
                myExcelWorksheet.Cells(k, 30) = 560
                myExcelWorksheet.Cells(k, 31) = 42000

                k += 1
                myExcelWorksheet.Cells(k, 1) = "Emergence"
                myExcelWorksheet.Cells(k, 2) = 80
                myExcelWorksheet.Cells(k, 3) = ""
                myExcelWorksheet.Cells(k, 4) = ""
                myExcelWorksheet.Cells(k, 5) = ""
                myExcelWorksheet.Cells(k, 30) = 810
                myExcelWorksheet.Cells(k, 31) = 42000

                k += 1
                myExcelWorksheet.Cells(k, 1) = "First Square"
                myExcelWorksheet.Cells(k, 2) = 505
                myExcelWorksheet.Cells(k, 3) = 40000
                myExcelWorksheet.Cells(k, 4) = 20000
                myExcelWorksheet.Cells(k, 5) = 5000
                myExcelWorksheet.Cells(k, 30) = 1350
                myExcelWorksheet.Cells(k, 31) = 42000

                k += 1
                myExcelWorksheet.Cells(k, 1) = "First Flower"
                myExcelWorksheet.Cells(k, 2) = 775
                myExcelWorksheet.Cells(k, 3) = 30000
                myExcelWorksheet.Cells(k, 4) = 12500
                myExcelWorksheet.Cells(k, 5) = 5000
                myExcelWorksheet.Cells(k, 30) = 1600
                myExcelWorksheet.Cells(k, 31) = 42000

                k += 1
                myExcelWorksheet.Cells(k, 1) = "Peak Flower"
                myExcelWorksheet.Cells(k, 2) = 1305
                myExcelWorksheet.Cells(k, 3) = 16000
                myExcelWorksheet.Cells(k, 4) = 4000
                myExcelWorksheet.Cells(k, 5) = 5000

                k += 1
                myExcelWorksheet.Cells(k, 1) = "First Open Boll"
                myExcelWorksheet.Cells(k, 2) = 1525
                myExcelWorksheet.Cells(k, 3) = 7000
                myExcelWorksheet.Cells(k, 4) = 2000

                k += 1
                myExcelWorksheet.Cells(k, 1) = "60% Open"
                myExcelWorksheet.Cells(k, 2) = 2050
                myExcelWorksheet.Cells(k, 3) = 7000
                myExcelWorksheet.Cells(k, 4) = 1000

                Dim sakCrit As Integer = 0
                Dim linestRow As Integer = 1
                Dim interceptRow As Integer = 0

                ' The chart is placed on the Nitrogen sheet 450 points from the left and 5 from
                ' the top, 400 by 300 points. It is later copied to the clipboard and pasted onto
                ' Report.
                Dim xlCharts As Excel.ChartObjects = CType(myExcelWorkbook.Worksheets(2).ChartObjects(Type.Missing), Excel.ChartObjects)
                Dim ncm2ChartObj As Excel.ChartObject = xlCharts.Add(450, 5, 400, 300)

                Dim xlColors(2) As Boolean
                Dim insertCol As Integer = 0
                Dim insertRow As Integer = 0

                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets(2), Excel.Worksheet)

                myExcelWorksheet.Cells(3, 8) = "Plot Data"

                Dim rCount As Integer = 0
                ' Plot data starts at H4:I4 and takes one row per selected test in grid order,
                ' with day degrees in column 8 and nitrate in column 9. A missing nitrate result
                ' leaves column 9 blank, because FirstOrDefault yields Nothing. The measured fit
                ' below assumes these rows start at row 4.
                For Each tRow In selectedLabTests
                    With tRow
                        myExcelWorksheet.Cells(4 + rCount, 8) = .DayDegrees
                        Try
                            Dim nitratedata = (From x In analytesData Where x.LabTestID = tRow.LabTestID AndAlso x.AnalyteID = NITRATE_H20 Select x.ResultValue).FirstOrDefault
                            myExcelWorksheet.Cells(4 + rCount, 9) = nitratedata
                        Catch ex As Exception
                            ' The Return passes through both Finally blocks, so Excel is still
                            ' closed and the culture restored before False reaches the caller.
                            MsgBox("Error getting Nitrate H20 value, please verify that the lab result has reported this test.", MsgBoxStyle.Critical, "Nitrate H20")
                            Return False
                        End Try
                        rCount += 1

                    End With
                Next

                ' Runs on the Nitrogen sheet after the plot rows are written and before the chart
                ' series are drawn.
                Call populateInCropNPlotData(myExcelWorksheet)

                With ncm2ChartObj.Chart
                    .HasLegend = False
                    .HasTitle = True
                    .ChartTitle.Text = "Nitrate-N"

                    With .Axes(Excel.XlAxisType.xlValue)
                        .HasTitle = True
                        .AxisTitle.Text = "Petiole Nitrate-N (mg/kg)"
                    End With


                    .ChartType = Excel.XlChartType.xlXYScatterLines
                    ' Four band series are drawn in order, each followed by a text label. The
                    ' labels are looked up by Excel's default names TextBox 1 to TextBox 4, which
                    ' match only while no other shape has been added to this chart.
                    Call drawNSeries(ncm2ChartObj.Chart, myExcelWorksheet, "Excessive", 3, 1)
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 207, 120, 100, 25)
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Text = "High"
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Font.Bold = True

                    Call drawNSeries(ncm2ChartObj.Chart, myExcelWorksheet, "Warning", COLOR_WARNING, 2)
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 161, 160, 100, 25)
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Text = "Satisfactory"
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Font.Bold = True

                    Call drawNSeries(ncm2ChartObj.Chart, myExcelWorksheet, "Deficient", COLOR_DEFICIENT, 3)
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 100, 173, 100, 25)
                    .Shapes.Item("TextBox 3").TextFrame.Characters().Text = "Warning"
                    .Shapes.Item("TextBox 3").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 3").TextFrame.Characters().Font.Bold = True


                    Call drawNSeries(ncm2ChartObj.Chart, myExcelWorksheet, "Petiole Nitrate-N", 1, selectedLabTests.Count - 1)
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 100, 213, 100, 25)
                    .Shapes.Item("TextBox 4").TextFrame.Characters().Text = "Deficient"
                    .Shapes.Item("TextBox 4").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 4").TextFrame.Characters().Font.Bold = True


                    Call drawInCropN(ncm2ChartObj.Chart, myExcelWorksheet, "InCropN", 3)

                    ' drawStages is given row 4 and column 30, where the stage marker pairs
                    ' written above begin.
                    Call drawStages(ncm2ChartObj.Chart, myExcelWorksheet, 4, 30, 6)

                    With .Axes(Excel.XlAxisType.xlCategory)
                        .HasTitle = True
                        .AxisTitle.Text = "Day Degrees After Sowing"
                        .MinimumScale = 0
                        ' The x axis is fixed at 0 to 2500 day degrees rather than scaled to the
                        ' data.
                        .MaximumScale = 2500
                    End With

                    ' Puts the finished chart on the clipboard. The Paste onto Report further down
                    ' takes it from there, so no other copy may happen in between.
                    .ChartArea.Copy()

                End With

                ' k moves from 10 to 12, so the fit labels sit two rows below the last stage row.
                k += 2
                Dim linestEq As String = ""
                myExcelWorksheet.Cells(k, 1) = "LINest bx"

                Dim R500_nitrate_bx As Decimal = 0
                Dim R1250_nitrate_bx As Decimal = 0
                Dim R500_nitrate_a As Decimal = 0
                Dim R1250_nitrate_a As Decimal = 0
                Dim R3000_nitrate_bx As Decimal = 0
                Dim R3000_nitrate_a As Decimal = 0

                ' With k = 12, the relative rows R[-6] to R[-3] reach rows 6 to 9, First Square to
                ' First Open Boll. From column 2, C[1] is the Excess column and C[0] the
                ' day-degree column, so this is the slope of Excess against day degrees.
                linestEq = "=LINEST(R[" & 6 - k & "]C[1]:R[" & 6 - k + 3 & "]C[1],R[" & 6 - k & "]C[0]:R[" & 6 - k + 3 & "]C[0])"
                myExcelWorksheet.Cells(k, 2).Formula = linestEq
                ' A single-cell LINEST yields its first element, the slope, and Value reads back
                ' what Excel computed. R500_* hold the Excess fit and R1250_* the Lower Opt fit.
                R500_nitrate_bx = CDec(myExcelWorksheet.Cells(k, 2).Value)

                ' Same rows, but from column 3 the offsets reach column 4, Lower Opt, against
                ' column 2, giving the Lower Opt slope.
                linestEq = "=LINEST(R[" & 6 - k & "]C[1]:R[" & 6 - k + 3 & "]C[1],R[" & 6 - k & "]C[-1]:R[" & 6 - k + 3 & "]C[-1])"
                myExcelWorksheet.Cells(k, 3).Formula = linestEq
                R1250_nitrate_bx = CDec(myExcelWorksheet.Cells(k, 3).Value)


                'get the intercepts
                k += 1
                myExcelWorksheet.Cells(k, 1) = "Const a"
                ' On row 13 the offset becomes R[-7], still rows 6 to 9, so each intercept pairs
                ' with the slope above it.
                linestEq = "=INTERCEPT(R[" & 6 - k & "]C[1]:R[" & 6 - k + 3 & "]C[1],R[" & 6 - k & "]C[0]:R[" & 6 - k + 3 & "]C[0])"
                myExcelWorksheet.Cells(k, 2).Formula = linestEq
                R500_nitrate_a = CDec(myExcelWorksheet.Cells(k, 2).value)

                linestEq = "=INTERCEPT(R[" & 6 - k & "]C[1]:R[" & 6 - k + 3 & "]C[1],R[" & 6 - k & "]C[-1]:R[" & 6 - k + 3 & "]C[-1])"
                myExcelWorksheet.Cells(k, 3).Formula = linestEq
                R1250_nitrate_a = CDec(myExcelWorksheet.Cells(k, 3).value)


                'get the linest coeficients for the measured values
                k += 2
                myExcelWorksheet.Cells(k, 1) = "lin"

                ' k is now 15, so R[6-k-2] = R[-11] lands on row 4, and C[7] and C[6] from column
                ' 2 reach columns 9 and 8. This fits measured nitrate against day degrees over n
                ' selected rows; for example, n = 3 covers rows 4 to 6.
                linestEq = "=LINEST(R[" & 6 - k - 2 & "]C[7]:R[" & 6 - k - 2 + selectedLabTests.Count - 1 & "]C[7],R[" & 6 - k - 2 & "]C[6]:R[" & 6 - k - 2 + selectedLabTests.Count - 1 & "]C[6])"
                myExcelWorksheet.Cells(k, 2).Formula = linestEq
                R3000_nitrate_bx = CDec(myExcelWorksheet.Cells(k, 2).value)


                Dim R500_nitrate_bx_status As String = ""
                ' Only the sign of the measured slope matters: below zero gives DECREASING, above
                ' zero INCREASING, and exactly zero STATIC. The string feeds the Report's NO3-N
                ' trend row and the combined N and P comment.
                If (R3000_nitrate_bx < 0) Then
                    R500_nitrate_bx_status = "DECREASING"
                ElseIf (R3000_nitrate_bx > 0) Then
                    R500_nitrate_bx_status = "INCREASING"
                Else
                    R500_nitrate_bx_status = "STATIC"
                End If
                myExcelWorksheet.Cells(k, 3) = R500_nitrate_bx_status

                k += 1
                myExcelWorksheet.Cells(k, 1) = "int"
                ' On row 16 the offset is R[-12], so the range still starts at row 4 and matches
                ' the slope above.
                linestEq = "=INTERCEPT(R[" & 6 - k - 2 & "]C[7]:R[" & 6 - k - 2 + selectedLabTests.Count - 1 & "]C[7],R[" & 6 - k - 2 & "]C[6]:R[" & 6 - k - 2 + selectedLabTests.Count - 1 & "]C[6])"
                myExcelWorksheet.Cells(k, 2).Formula = linestEq
                R3000_nitrate_a = CDec(myExcelWorksheet.Cells(k, 2).value)


                k += 2
                myExcelWorksheet.Cells(k, 2) = "Low"
                myExcelWorksheet.Cells(k, 3) = "High"
                myExcelWorksheet.Cells(k, 4) = "Measured"
                k += 1
                Dim crit_N_low As Decimal = 0
                Dim crit_N_high As Decimal = 0
                Dim crit_N_m As Decimal = 0

                ' Each fitted line is evaluated at 1250 day degrees as a + b × 1250. For example,
                ' a = 20000 and b = -10 give 20000 - 12500 = 7500. The Lower Opt fit gives the low
                ' threshold, the Excess fit the high threshold, and the measured fit the value
                ' compared with them.
                crit_N_low = R1250_nitrate_a + R1250_nitrate_bx * 1250


                crit_N_high = R500_nitrate_a + R500_nitrate_bx * 1250

                crit_N_m = R3000_nitrate_a + R3000_nitrate_bx * (1250)


                myExcelWorksheet.Cells(k, 1) = "Crit N"
                myExcelWorksheet.Cells(k, 2) = crit_N_low
                myExcelWorksheet.Cells(k, 3) = crit_N_high
                myExcelWorksheet.Cells(k, 4) = crit_N_m

                ' get the status of the crit_N
                k += 1
                myExcelWorksheet.Cells(k, 1) = "Status DD Linest"
                Dim crit_N_status As String = ""
                ' A measured value equal to the low threshold counts as satisfactory, while one
                ' equal to the high threshold already counts as excess.
                If crit_N_m < crit_N_low Then
                    crit_N_status = "The current average rate of DECREASE likely to have NO3-N below  the Satisfactory range before 1250 DD, consider N application"
                ElseIf crit_N_m >= crit_N_high Then
                    crit_N_status = "Possibility of N excess if N supply is maintained till cut-out"
                Else
                    crit_N_status = "SATISFACTORY"
                End If
                myExcelWorksheet.Cells(k, 2) = crit_N_status

                ' Switches to Report and pastes the clipboard chart. The code expects it to be
                ' named Chart 1 there. Any failure is swallowed and the export continues without
                ' the chart.
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Report"), Excel.Worksheet)


                Try
                    myExcelWorksheet.Paste()
                    With myExcelWorksheet.Shapes
                        ' Moves the pasted chart 2 points right and 95 down, then shrinks it to
                        ' 93% of its width and 80% of its height, anchored at its top-left corner.
                        .Item("Chart 1").IncrementLeft(2)
                        .Item("Chart 1").IncrementTop(95)
                        .Item("Chart 1").ScaleWidth(0.93, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
                        .Item("Chart 1").ScaleHeight(0.8, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
                    End With
                Catch ex As Exception

                End Try


                ' Sheet 3 becomes Phosphorus. Its data rows start at ws_row = 3 under the header
                ' on row 2, with one row per selected test.
                If myExcelWorkbook.Worksheets.Count < 3 Then myExcelWorkbook.Worksheets.Add()
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets(3), Excel.Worksheet)
                Dim ws_row As Integer = 3
                myExcelWorksheet.Name = "Phosphorus"
                k = 2
                myExcelWorksheet.Cells(k, 1) = "Day Degree"
                myExcelWorksheet.Cells(k, 2) = "Petiole-P mg/kg"
                myExcelWorksheet.Cells(k, 3) = "DD Decline %"
                myExcelWorksheet.Cells(k, 4) = "Crit P"
                myExcelWorksheet.Cells(k, 5) = "Crit P Status"
                myExcelWorksheet.Cells(k, 6) = "Comment"
                k += 1
                ' day_degree and P_H2o carry the day degrees and result of the previous test that
                ' had a phosphate result, and DD_decline carries the first result plus 0.01. All
                ' three start empty.
                Dim day_degree As Nullable(Of Decimal) = Nothing
                P_H2o = Nothing
                Dim DD_decline As Nullable(Of Decimal) = Nothing
                For Each nrow In selectedLabTests
                    Try
                        ' A test without a phosphate result writes nothing but still advances k,
                        ' leaving a blank row so the fit range below keeps one row per test.
                        Dim P_H2oData = (From x In analytesData Where x.LabTestID = nrow.LabTestID AndAlso x.AnalyteID = PHOSPHATE_H20 Select x.ResultValue).FirstOrDefault
                        If P_H2oData.HasValue Then
                            ' The first test with a result has no predecessor, so it gets only a
                            ' status; later tests also get the decline and critical values
                            ' computed from the previous result and day degrees.
                            If P_H2o Is Nothing Then
                                nrow.P_DD_Decline = Nothing
                                nrow.P_Critical = Nothing
                                ' P_Status is kept on the entry because the Report table later
                                ' colours the phosphate cell from it.
                                nrow.P_Status = getPhosphorusCritPStatus(P_H2oData, nrow.DayDegrees)
                            Else
                                ' special case to handle the issue of water stress causing false reading early in the season

                                nrow.P_DD_Decline = getPhosphorusStatusValue(nrow.DayDegrees, P_H2oData, P_H2o)
                                nrow.P_Critical = getPhosphorusCritPValue(day_degree, nrow.DayDegrees, P_H2oData, P_H2o)
                                ' get the status of the Crit P
                                nrow.P_Status = getPhosphorusCritPStatus(P_H2oData, nrow.DayDegrees)
                            End If

                            'write data to workbook
                            myExcelWorksheet.Cells(k, 1) = nrow.DayDegrees
                            myExcelWorksheet.Cells(k, 2) = P_H2oData
                            ' Decline and critical cells stay blank where no value was computed,
                            ' which is the case for the first row with a result.
                            If nrow.P_DD_Decline IsNot Nothing Then myExcelWorksheet.Cells(k, 3) = nrow.P_DD_Decline
                            If nrow.P_Critical IsNot Nothing Then myExcelWorksheet.Cells(k, 4) = nrow.P_Critical
                            myExcelWorksheet.Cells(k, 5) = getPhosphorusCritPStatus(P_H2oData, nrow.DayDegrees)

                            If nrow.P_Critical IsNot Nothing Then
                                ' A critical value of -0.03 or lower adds the moisture stress
                                ' comment; a higher value leaves the comment column empty and
                                ' P_Comment as it was.
                                Select Case nrow.P_Critical
                                    Case <= -0.03
                                        nrow.P_Comment = "Moisture stress may be affecting nutrient uptake."
                                        myExcelWorksheet.Cells(k, 6) = nrow.P_Comment
                                End Select

                            End If

                            ' The current values become the previous ones for the next test that
                            ' has a result.
                            day_degree = nrow.DayDegrees
                            P_H2o = P_H2oData
                            ' Set only from the first result found; for example, 0.14 becomes
                            ' 0.15. It is the value given to the stage markers written at row 20
                            ' onward.
                            If DD_decline Is Nothing Then DD_decline = P_H2oData + 0.01

                        End If
                    Catch ex As Exception
                        MsgBox("Error getting Phosphate H20 value, please verify that the lab result has reported this test.", MsgBoxStyle.Critical, "Phosphate H20")
                        Return False
                    End Try

                    k += 1
                Next

                ' After the loop k is 3 + n for n selected tests, and the fit block starts two
                ' rows lower.
                k += 2
                myExcelWorksheet.Cells(k, 2) = "Linest/Intercept"
                k += 1
                myExcelWorksheet.Cells(k, 1) = "bx"

                ' From column 2 on row k, R[3-k] always reaches row 3 and the range ends at row 2
                ' + n. For example, n = 4 gives k = 10 and R[-7] to R[-4], rows 3 to 6. C[0] is
                ' the phosphate column and C[-1] the day-degree column.
                linestEq = "=LINEST(R[" & ws_row - k & "]C[0]:R[" & ws_row - k + selectedLabTests.Count - 1 & "]C[0],R[" & ws_row - k & "]C[-1]:R[" & ws_row - k + selectedLabTests.Count - 1 & "]C[-1])"
                myExcelWorksheet.Cells(k, 2).Formula = linestEq
                ' P_Lin_bx and P_Lin_bx_Status are declared outside this method. A slope of
                ' exactly zero is labelled DECREASING, because only a positive slope counts as
                ' INCREASING.
                P_Lin_bx = CDec(myExcelWorksheet.Cells(k, 2).value)
                If (P_Lin_bx > 0) Then
                    P_Lin_bx_Status = "INCREASING"
                Else
                    P_Lin_bx_Status = "DECREASING"
                End If
                myExcelWorksheet.Cells(k, 3) = P_Lin_bx_Status

                k += 1

                myExcelWorksheet.Cells(k, 1) = "a"

                linestEq = "=INTERCEPT(R[" & ws_row - k & "]C[0]:R[" & ws_row - k + selectedLabTests.Count - 1 & "]C[0],R[" & ws_row - k & "]C[-1]:R[" & ws_row - k + selectedLabTests.Count - 1 & "]C[-1])"
                myExcelWorksheet.Cells(k, 2).Formula = linestEq
                P_Lin_a = CDec(myExcelWorksheet.Cells(k, 2).value)


                '----------CRITICAL P----------------------
                k += 1
                myExcelWorksheet.Cells(k, 1) = "Typical Phosphate : Petiole Phosphate-P should be aroung 0.15 % at 500 DD and decline to about 0.1% at 1500 DD - Nutrilogic Manual"

                'draw the critical P trendline
                Dim cpwIndicatorOffset As Integer = 0
                k += 1
                ' cpwIndicatorOffset records the row of the first typical-phosphate point (500 DD,
                ' 0.15), and the next row holds 1500 DD, 0.1. Both chart series calls receive this
                ' row.
                cpwIndicatorOffset = k
                myExcelWorksheet.Cells(k, 1) = 500
                myExcelWorksheet.Cells(k, 2) = 0.15

                k += 1
                myExcelWorksheet.Cells(k, 1) = 1500
                myExcelWorksheet.Cells(k, 2) = 0.1

                ' Stage markers at 560, 810, 1350 and 1600 day degrees are written at fixed rows
                ' from row 20 with DD_decline as their value. drawStages is later given row 20,
                ' column 1.
                myExcelWorksheet.Cells(20, 1) = 560
                myExcelWorksheet.Cells(20, 2) = DD_decline

                myExcelWorksheet.Cells(21, 1) = 810
                myExcelWorksheet.Cells(21, 2) = DD_decline

                myExcelWorksheet.Cells(22, 1) = 1350
                myExcelWorksheet.Cells(22, 2) = DD_decline

                myExcelWorksheet.Cells(COLOR_DEFICIENT, 1) = 1600
                myExcelWorksheet.Cells(COLOR_DEFICIENT, 2) = DD_decline


                ' A second chart, with the same position and size as the nitrate one, is placed on
                ' the Phosphorus sheet.
                xlCharts = DirectCast(myExcelWorksheet.ChartObjects(Type.Missing), Excel.ChartObjects)
                Dim xlChartObject As Excel.ChartObject = xlCharts.Add(450, 5, 400, 300)

                With xlChartObject.Chart
                    .HasLegend = False
                    .HasTitle = True
                    .ChartTitle.Text = "Phosphorus"

                    With .Axes(Excel.XlAxisType.xlValue)
                        .HasTitle = True
                        .AxisTitle.Text = "Petiole Phosphate P %"
                    End With

                    .ChartType = Excel.XlChartType.xlXYScatterLinesNoMarkers
                    ' Both series calls receive cpwIndicatorOffset and ws_row, the first rows of
                    ' the typical-phosphate pair and of the measured data. The labels again rely
                    ' on the default names TextBox 1 and TextBox 2 within this chart.
                    Call drawSeries(xlChartObject.Chart, myExcelWorksheet, "Satisfactory", 3, 1, cpwIndicatorOffset, 1, ws_row, 2, 1, 2, Excel.XlTrendlineType.xlLinear)
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 280, 120, 100, 25)
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Text = "Satisfactory"
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Font.Bold = True

                    Call drawSeries(xlChartObject.Chart, myExcelWorksheet, "Act", 1, selectedLabTests.Count - 1, cpwIndicatorOffset, 1, ws_row, 2, 1, 2, Excel.XlTrendlineType.xlLinear)
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 75, 190, 100, 25)
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Text = "Low"
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Font.Bold = True

                    Call drawStages(xlChartObject.Chart, myExcelWorksheet, 20, 1, 3)

                    With .Axes(Excel.XlAxisType.xlCategory)
                        .HasTitle = True
                        .AxisTitle.Text = "Day Degrees"
                        .MinimumScale = 0
                        ' The x axis is fixed at 0 to 2000 day degrees.
                        .MaximumScale = 2000
                    End With

                    ' Copied for pasting onto Report, where the code expects the pasted chart to
                    ' be named Chart 2.
                    .ChartArea.Copy()

                End With

                'paste to report sheet
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Report"), Excel.Worksheet)


                Try
                    myExcelWorksheet.Paste()
                    With myExcelWorksheet.Shapes
                        ' Chart 2 goes 670 points down and is shrunk to 65% by 60%. Chart 3 later
                        ' gets the same scale and depth but sits 280 points to the right, so the
                        ' two end up side by side.
                        .Item("Chart 2").IncrementLeft(2)
                        .Item("Chart 2").IncrementTop(670)
                        .Item("Chart 2").ScaleWidth(0.65, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
                        .Item("Chart 2").ScaleHeight(0.6, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
                    End With
                Catch ex As Exception

                End Try

                ' A fresh sheet is added and Worksheets(1) is taken to be that sheet. It is
                ' renamed Potassium here and moved after Phosphorus later. Later lookups of Report
                ' use its name, so its index shifting does not matter.
                myExcelWorkbook.Sheets.Add()
                myExcelWorksheet = myExcelWorkbook.Worksheets(1)
                k = 1
                Dim K_sakcStatus As String = ""
                Dim K_Upper As Nullable(Of Decimal) = Nothing
                With myExcelWorksheet
                    .Name = "Potassium"
                    ' Row 1 holds the headers for the measured block in columns 1 to 5 and for the
                    ' reference table in columns 24 to 26.
                    .Cells(k, 1) = "DD"
                    .Cells(k, 2) = "K%"
                    .Cells(k, 3) = "Upper"
                    .Cells(k, 4) = "Lower"
                    .Cells(k, 5) = "Status"
                    .Cells(k, 24) = "DD"
                    .Cells(k, 25) = "K Upper"
                    .Cells(k, 26) = "K Lower"
                    ' Rows 2 to 5 list upper and lower potassium limits at 700 to 950 day degrees.
                    ' Rows 7 to 9 hold the labelled constants a, bx and cx2 for the Upper and
                    ' Lower columns.
                    .Cells(k + 1, 24) = 700
                    .Cells(k + 1, 25) = 5.2
                    .Cells(k + 1, 26) = 3.5
                    .Cells(k + 2, 24) = 770
                    .Cells(k + 2, 25) = 4.7
                    .Cells(k + 2, 26) = 2.7
                    .Cells(k + 3, 24) = 860
                    .Cells(k + 3, 25) = 4.1
                    .Cells(k + 3, 26) = 2.2
                    .Cells(k + 4, 24) = 950
                    .Cells(k + 4, 25) = 3.8
                    .Cells(k + 4, 26) = 1.9

                    .Cells(k + 6, 24) = "a"
                    .Cells(k + 6, 25) = 17.5
                    .Cells(k + 6, 26) = 22.906
                    .Cells(k + 7, 24) = "bx"
                    .Cells(k + 7, 25) = -0.0254
                    .Cells(k + 7, 26) = -0.0436
                    .Cells(k + 8, 24) = "cx2"
                    .Cells(k + 8, 25) = 1.195E-05
                    .Cells(k + 8, 26) = 2.264E-05

                    ' determine the Upper limit used in the Bar Chart
                    .Cells(k + ANALYTE_ROW_START, 24) = 600
                    .Cells(k + ANALYTE_ROW_START, 25) = getKUpper(600)
                    ' K_Upper is the upper limit at 600 day degrees plus 0.2. It becomes the value
                    ' of the four stage markers written to H1:I4 further down.
                    K_Upper = New Decimal(CDec(getKUpper(600)) + 0.2)
                    .Cells(k + ANALYTE_ROW_START, 26) = getKLower(600)

                    ' From 600 to 950 day degrees, in steps of 50, the limits come from getKUpper
                    ' and getKLower. From 1000 upward they are fixed at 3.8 and 1.8, the same
                    ' values used below as the Crit K High and Low thresholds.
                    .Cells(k + 11, 24) = 650
                    .Cells(k + 11, 25) = getKUpper(650)
                    .Cells(k + 11, 26) = getKLower(650)

                    .Cells(k + 12, 24) = 700
                    .Cells(k + 12, 25) = getKUpper(700)
                    .Cells(k + 12, 26) = getKLower(700)

                    .Cells(k + 13, 24) = 750
                    .Cells(k + 13, 25) = getKUpper(750)
                    .Cells(k + 13, 26) = getKLower(750)

                    .Cells(k + 14, 24) = 800
                    .Cells(k + 14, 25) = getKUpper(800)
                    .Cells(k + 14, 26) = getKLower(800)

                    .Cells(k + PLOT_INCROPN_COL_START, 24) = 850
                    .Cells(k + PLOT_INCROPN_COL_START, 25) = getKUpper(850)
                    .Cells(k + PLOT_INCROPN_COL_START, 26) = getKLower(850)
                    .Cells(k + 16, 24) = 900
                    .Cells(k + 16, 25) = getKUpper(900)
                    .Cells(k + 16, 26) = getKLower(900)
                    .Cells(k + 17, 24) = 950
                    .Cells(k + 17, 25) = getKUpper(950)
                    .Cells(k + 17, 26) = getKLower(950)
                    .Cells(k + 18, 24) = 1000
                    .Cells(k + 18, 25) = 3.8
                    .Cells(k + 18, 26) = 1.8
                    .Cells(k + 19, 24) = 1050
                    .Cells(k + 19, 25) = 3.8
                    .Cells(k + 19, 26) = 1.8
                    .Cells(k + 20, 24) = 1100
                    .Cells(k + 20, 25) = 3.8
                    .Cells(k + 20, 26) = 1.8
                    .Cells(k + 21, 24) = 1150
                    .Cells(k + 21, 25) = 3.8
                    .Cells(k + 21, 26) = 1.8
                    .Cells(k + 22, 24) = 1200
                    .Cells(k + 22, 25) = 3.8
                    .Cells(k + 22, 26) = 1.8
                    .Cells(k + COLOR_DEFICIENT, 24) = DD
                    .Cells(k + COLOR_DEFICIENT, 25) = 3.8
                    .Cells(k + COLOR_DEFICIENT, 26) = 1.8
                    .Cells(k + 24, 24) = 1300
                    .Cells(k + 24, 25) = 3.8
                    .Cells(k + 24, 26) = 1.8

                End With

                ' Measured rows start at row 2, one per selected test in grid order. Day degrees
                ' are written for every test, and K% and the limit and status columns stay blank
                ' when the test has no potassium result.
                k += 1
                For Each nrow In selectedLabTests
                    With myExcelWorksheet
                        .Cells(k, 1) = nrow.DayDegrees
                        Dim K_Data As Nullable(Of Double)
                        Try
                            K_Data = (From x In analytesData Where x.LabTestID = nrow.LabTestID AndAlso x.AnalyteID = POTASSIUM_H20 Select x.ResultValue).FirstOrDefault

                            If K_Data IsNot Nothing Then
                                .Cells(k, 2) = K_Data
                                Dim K_Upper_Value As Decimal = 0
                                Dim K_Lower_Value As Decimal = 0
                                ' The limits are evaluated at this sample's own day degrees, so
                                ' each row is judged against its own point on the limit curves.
                                K_Upper_Value = getKUpper(nrow.DayDegrees)
                                K_Lower_Value = getKLower(nrow.DayDegrees)
                                .Cells(k, 3) = K_Upper_Value
                                .Cells(k, 4) = K_Lower_Value
                                ' Below Lower is LOW; from Lower up to and including Upper is
                                ' SATISFACTORY; above Upper is EXCESSIVE.
                                If K_Data < K_Lower_Value Then
                                    .Cells(k, 5) = "LOW"
                                ElseIf K_Data <= K_Upper_Value And K_Data >= K_Lower_Value Then
                                    .Cells(k, 5) = "SATISFACTORY"
                                Else
                                    .Cells(k, 5) = "EXCESSIVE"
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Error getting Potassium H20 value, please verify that the lab result has reported this test.", MsgBoxStyle.Critical, "Potassium H20")
                            Return False
                        End Try

                    End With
                    k += 1
                Next

                ' With n tests the loop leaves k = 2 + n, and the Lin row sits one row lower.
                k += 1
                Dim k_lin As Decimal = 0
                Dim k_int As Decimal = 0
                myExcelWorksheet.Cells(k, 1) = "Lin"

                ' From row k, R[2-k] always reaches row 2 and the range ends on row 1 + n. For
                ' example, n = 3 gives k = 6 and R[-4] to R[-2], rows 2 to 4. C[0] is K% and C[-1]
                ' day degrees.
                linestEq = "=LINEST(R[" & 2 - k & "]C[0]:R[" & 2 - k + selectedLabTests.Count - 1 & "]C[0],R[" & 2 - k & "]C[-1]:R[" & 2 - k + selectedLabTests.Count - 1 & "]C[-1])"
                myExcelWorksheet.Cells(k, 2).Formula = linestEq
                k_lin = myExcelWorksheet.Cells(k, 2).value

                k += 1
                myExcelWorksheet.Cells(k, 1) = "Int"

                linestEq = "=INTERCEPT(R[" & 2 - k & "]C[0]:R[" & 2 - k + selectedLabTests.Count - 1 & "]C[0],R[" & 2 - k & "]C[-1]:R[" & 2 - k + selectedLabTests.Count - 1 & "]C[-1])"
                myExcelWorksheet.Cells(k, 2).Formula = linestEq
                k_int = myExcelWorksheet.Cells(k, 2).value

                k += 2

                '-----------critical k

                Dim k_Crit_low As Decimal = 1.8
                Dim k_crit_high As Decimal = 3.8
                Dim K_measured As Decimal = 0

                ' Projects the fitted K% to 1250 day degrees. For example, intercept 5.0 and slope
                ' -0.002 give 5.0 - 2.5 = 2.5, which lies between Low 1.8 and High 3.8 and so
                ' reads SATISFACTORY.
                K_measured = k_int + (1250 * k_lin)
                myExcelWorksheet.Cells(k, 2) = "Crit K"
                k += 1
                myExcelWorksheet.Cells(k, 1) = "Low"
                myExcelWorksheet.Cells(k, 2) = k_Crit_low
                k += 1
                myExcelWorksheet.Cells(k, 1) = "High"
                myExcelWorksheet.Cells(k, 2) = k_crit_high
                k += 1
                myExcelWorksheet.Cells(k, 1) = "Measured"
                myExcelWorksheet.Cells(k, 2) = K_measured

                '-------------------
                'draw K critical status
                myExcelWorksheet.Cells(1, 8) = 560
                ' H1:I4 hold stage markers at 560, 810, 1350 and 1600 day degrees with K_Upper as
                ' their value. drawStages is later given row 1, column 8.
                myExcelWorksheet.Cells(1, 9) = K_Upper
                myExcelWorksheet.Cells(2, 8) = 810
                myExcelWorksheet.Cells(2, 9) = K_Upper
                myExcelWorksheet.Cells(3, 8) = 1350
                myExcelWorksheet.Cells(3, 9) = K_Upper

                myExcelWorksheet.Cells(4, 8) = 1600
                myExcelWorksheet.Cells(4, 9) = K_Upper

                k += 1


                ' The boundaries match the nitrate check: a value equal to Low is satisfactory,
                ' and one equal to High already counts as high. The text goes one row below
                ' Measured.
                If K_measured < k_Crit_low Then
                    K_sakcStatus = "The current average rate of decline likely to have K% below satisfactory before 1450 DD, consider K application."
                ElseIf K_measured >= k_crit_high Then
                    K_sakcStatus = "High, if current K supply is maintained till cut-out."
                Else
                    K_sakcStatus = "SATISFACTORY"
                End If
                myExcelWorksheet.Cells(k, 1) = K_sakcStatus

                ' A third chart, on the Potassium sheet, with the same placement and size as the
                ' other two.
                Dim xlChartsK As Excel.ChartObjects = DirectCast(myExcelWorksheet.ChartObjects(Type.Missing), Excel.ChartObjects)
                Dim xlChartObjectK As Excel.ChartObject = xlChartsK.Add(450, 5, 400, 300)

                With xlChartObjectK.Chart
                    .HasLegend = False
                    .HasTitle = True
                    .ChartTitle.Text = "Potassium"

                    With .Axes(Excel.XlAxisType.xlValue)
                        .HasTitle = True
                        .AxisTitle.Text = "Petiole Potassium %"
                    End With

                    .ChartType = Excel.XlChartType.xlXYScatterLinesNoMarkers
                    ' The High and Low bands are read from the reference table in columns 24 to 26
                    ' with no trendline. Act uses the measured rows with a linear trendline. The
                    ' labels rely on the default names TextBox 1 to TextBox 3.
                    Call drawSeries2(xlChartObjectK.Chart, myExcelWorksheet, "High", COLOR_SATISFACTORY, 1, 11, 24, 14, 11, 25, False, CType(0, Excel.XlTrendlineType))
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 200, 80, 100, 25)
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Text = "High"
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 1").TextFrame.Characters().Font.Bold = True

                    Call drawSeries2(xlChartObjectK.Chart, myExcelWorksheet, "Low", COLOR_DEFICIENT, 2, 11, 24, 14, 11, 26, False, CType(0, Excel.XlTrendlineType))
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 220, 150, 100, 25)
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Text = "Satisfactory"
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 2").TextFrame.Characters().Font.Bold = True

                    Call drawSeries2(xlChartObjectK.Chart, myExcelWorksheet, "Act", 1, 3, 2, 1, selectedLabTests.Count - 1, 2, 2, True, Excel.XlTrendlineType.xlLinear)
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 100, 180, 100, 25)
                    .Shapes.Item("TextBox 3").TextFrame.Characters().Text = "Low"
                    .Shapes.Item("TextBox 3").TextFrame.Characters().Font.Size = 8
                    .Shapes.Item("TextBox 3").TextFrame.Characters().Font.Bold = True

                    Call drawStages(xlChartObjectK.Chart, myExcelWorksheet, 1, 8, 4)

                    With .Axes(Excel.XlAxisType.xlCategory)
                        .HasTitle = True
                        .AxisTitle.Text = "Day Degrees"
                        ' Only the minimum of the x axis is fixed here; Excel chooses the maximum.
                        .MinimumScale = 0

                    End With
                    ' Copied for pasting onto Report, where the code expects the pasted chart to
                    ' be named Chart 3.
                    .ChartArea.Copy()

                End With

                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Report"), Excel.Worksheet)

                Try
                    myExcelWorksheet.Paste()
                    With myExcelWorksheet.Shapes
                        .Item("Chart 3").IncrementLeft(280)
                        .Item("Chart 3").IncrementTop(670)
                        .Item("Chart 3").ScaleWidth(0.65, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
                        .Item("Chart 3").ScaleHeight(0.6, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
                    End With
                Catch ex As Exception

                End Try

                'move the Potassium sheet after Phosphorus sheet
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Potassium"), Excel.Worksheet)
                ' The named After argument places Potassium behind Phosphorus. Both sheets are
                ' looked up by name because their indexes have shifted.
                myExcelWorksheet.Move(After:=myExcelWorkbook.Worksheets("Phosphorus"))

                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Report"), Excel.Worksheet)

                ' status_N_2d_trend ends up recording whether any listed sample has a phosphate
                ' result, and status_P_2d_trend whether any has a potassium result. Both decide
                ' which rows appear in the overall trends block.
                Dim status_N_2d_trend As Nullable(Of Boolean) = Nothing
                Dim status_P_2d_trend As Nullable(Of Boolean) = Nothing

                Dim mWorksheet As Excel.Worksheet = myExcelWorksheet
                Dim rowNum As Integer = 0
                Dim colNum As Integer = 0
                ' The sample table starts at I7 with two header rows, then one row per selected
                ' test from row 9.
                rowNum = 7
                colNum = 9

                mWorksheet.Cells(rowNum, colNum) = "Barcode"
                mWorksheet.Cells(rowNum, colNum + 1) = "SampleDate"
                mWorksheet.Cells(rowNum, colNum + 2) = "Day"
                mWorksheet.Cells(rowNum, colNum + 3) = "Nitrate-N"
                mWorksheet.Cells(rowNum, colNum + 4) = "Phosphate-P"
                mWorksheet.Cells(rowNum, colNum + 5) = "Potassium"

                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum + 5)).Font.Bold = True
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum + 5)).Font.Size = 9
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 2), mWorksheet.Cells(rowNum, colNum + 5)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                rowNum += 1
                mWorksheet.Cells(rowNum, colNum + 2) = "Degree"
                mWorksheet.Cells(rowNum, colNum + 3) = "(mg/kg)"
                mWorksheet.Cells(rowNum, colNum + 4) = "(mg/kg)"
                mWorksheet.Cells(rowNum, colNum + 5) = "(%)"

                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum + 5)).Font.Bold = True
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum + 5)).Font.Size = 9
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 2), mWorksheet.Cells(rowNum, colNum + 5)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                For Each nrow In selectedLabTests

                    ' rowNum advances before the skip check, so a test with no analyte data leaves
                    ' a blank row in the table.
                    rowNum += 1
                    ' The first analyte row of the test supplies the barcode and sample date,
                    ' which come from the lab test and so are the same on each of its rows.
                    Dim rowData = (From x In analytesData Where x.LabTestID = nrow.LabTestID Select x).FirstOrDefault
                    If rowData Is Nothing Then Continue For
                    Dim nitrateData As Nullable(Of Double) = (From x In analytesData Where x.LabTestID = nrow.LabTestID AndAlso x.AnalyteID = NITRATE_H20 Select x.ResultValue).FirstOrDefault
                    Dim phosphateData As Nullable(Of Double) = (From x In analytesData Where x.LabTestID = nrow.LabTestID AndAlso x.AnalyteID = PHOSPHATE_H20 Select x.ResultValue).FirstOrDefault
                    Dim potData As Nullable(Of Double) = (From x In analytesData Where x.LabTestID = nrow.LabTestID AndAlso x.AnalyteID = POTASSIUM_H20 Select x.ResultValue).FirstOrDefault

                    ' Starting from Nothing, a missing phosphate result gives False and a present
                    ' one gives True. Once the flag is True, the bracket evaluates False, so the
                    ' flag stays True for every later test. It ends True when at least one test
                    ' reaching this point had a phosphate result.
                    If (status_N_2d_trend Is Nothing Or Not status_N_2d_trend) And phosphateData Is Nothing Then
                        status_N_2d_trend = False
                    Else
                        status_N_2d_trend = True
                    End If

                    ' Same latch for potassium: it turns True at the first test with a potassium
                    ' result and stays True.
                    If (status_P_2d_trend Is Nothing Or Not status_P_2d_trend) And potData Is Nothing Then
                        status_P_2d_trend = False
                    Else
                        status_P_2d_trend = True
                    End If

                    With mWorksheet
                        .Cells(rowNum, colNum) = rowData.Barcode
                        .Cells(rowNum, colNum + 1) = Format(rowData.SampleDate, "dd-MMM-yyyy")
                        .Cells(rowNum, colNum + 2) = nrow.DayDegrees
                        .Cells(rowNum, colNum + 3) = nitrateData
                        ' Nitrate and potassium cells are coloured from status functions of day
                        ' degrees and value. The phosphate cell uses the P_Status stored in the
                        ' Phosphorus loop, so it stays uncoloured when P_Status was never set.
                        If nitrateData IsNot Nothing Then .Range(.Cells(rowNum, colNum + 3), .Cells(rowNum, colNum + 3)).Font.ColorIndex = getColour(getNitrateStatus(nrow.DayDegrees, nitrateData))

                        .Cells(rowNum, colNum + 4) = phosphateData
                        If nrow.P_Status IsNot Nothing Then .Range(.Cells(rowNum, colNum + 4), .Cells(rowNum, colNum + 4)).Font.ColorIndex = getColour(nrow.P_Status)

                        .Cells(rowNum, colNum + 5) = potData
                        If potData IsNot Nothing Then .Range(.Cells(rowNum, colNum + 5), .Cells(rowNum, colNum + 5)).Font.ColorIndex = getColour(getPotassiumStatus(nrow.DayDegrees, potData))


                        .Range(.Cells(rowNum, colNum), .Cells(rowNum, colNum + 5)).Font.Size = 9
                        .Range(.Cells(rowNum, colNum + 2), .Cells(rowNum, colNum + 5)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    End With

                Next

                ' A legend two rows below the table shows each status label in the colour index
                ' used for it.
                rowNum += 2
                mWorksheet.Cells(rowNum, colNum) = "Legend:"
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum)).Font.Size = 8
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum)).Font.Bold = True

                rowNum += 1
                mWorksheet.Cells(rowNum, colNum) = "Low"
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum)).Font.Size = 8
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum)).Font.Bold = True
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum), mWorksheet.Cells(rowNum, colNum)).Font.ColorIndex = COLOR_DEFAULT

                mWorksheet.Cells(rowNum, colNum + 1) = "Deficient"
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 1), mWorksheet.Cells(rowNum, colNum + 1)).Font.Size = 8
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 1), mWorksheet.Cells(rowNum, colNum + 1)).Font.Bold = True
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 1), mWorksheet.Cells(rowNum, colNum + 1)).Font.ColorIndex = COLOR_DEFICIENT

                mWorksheet.Cells(rowNum, colNum + 2) = "Warning"
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 2), mWorksheet.Cells(rowNum, colNum + 2)).Font.Size = 8
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 2), mWorksheet.Cells(rowNum, colNum + 2)).Font.Bold = True
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 2), mWorksheet.Cells(rowNum, colNum + 2)).Font.ColorIndex = COLOR_WARNING

                mWorksheet.Cells(rowNum, colNum + 3) = "Satisfactory"
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 3), mWorksheet.Cells(rowNum, colNum + 3)).Font.Size = 8
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 3), mWorksheet.Cells(rowNum, colNum + 3)).Font.Bold = True
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 3), mWorksheet.Cells(rowNum, colNum + 3)).Font.ColorIndex = COLOR_SATISFACTORY

                mWorksheet.Cells(rowNum, colNum + 4) = "High"
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 4), mWorksheet.Cells(rowNum, colNum + 4)).Font.Size = 8
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 4), mWorksheet.Cells(rowNum, colNum + 4)).Font.Bold = True
                mWorksheet.Range(mWorksheet.Cells(rowNum, colNum + 4), mWorksheet.Cells(rowNum, colNum + 4)).Font.ColorIndex = COLOR_EXCESSIVE

                populateInCropN(myExcelWorksheet)

                Dim newStatus As String = ""

                ' Combines the two slope directions into one comment. If the nitrate slope was
                ' exactly zero (STATIC), no branch matches and newStatus stays empty.
                If (R500_nitrate_bx_status.ToLower = "decreasing" And P_Lin_bx_Status.ToLower = "decreasing") Then
                    newStatus = "Indicates water stress may be affecting plant growth."
                ElseIf (R500_nitrate_bx_status.ToLower = "decreasing" And P_Lin_bx_Status.ToLower = "increasing") Then
                    newStatus = "Indicates adequate moisture, heavy fruiting and rapid N use."
                ElseIf (R500_nitrate_bx_status.ToLower = "increasing" And P_Lin_bx_Status.ToLower = "increasing") Then
                    newStatus = "Indicates higher soil  moisture,  and conditions more conducive to insect damage."
                ElseIf (R500_nitrate_bx_status.ToLower = "increasing" And P_Lin_bx_Status.ToLower = "decreasing") Then
                    newStatus = "Indicates adequate soil  moisture,  fruiting is poor and fruit loss possible."
                End If

                ' The trends block is fixed at row 25. The N Report copy later moves rows 25 to 27
                ' of it down to rows 29 to 31.
                k = 25
                mWorksheet.Cells(k, 1) = "OVERALL TRENDS"
                mWorksheet.Range(mWorksheet.Cells(k, 1), mWorksheet.Cells(k, 1)).Font.Bold = True
                mWorksheet.Cells(k, 3) = "STATUS"
                mWorksheet.Cells(k, 4) = "COMMENT"
                mWorksheet.Range(mWorksheet.Cells(k, 1), mWorksheet.Cells(k, 4)).Font.Bold = True
                mWorksheet.Range(mWorksheet.Cells(k, 1), mWorksheet.Cells(k, 4)).Font.Size = ANALYTE_ROW_START


                k += 1

                ' With one selected test only the heading row is written.
                If selectedLabTests.Count > 1 Then

                    mWorksheet.Cells(k, 1) = "NO3-N"
                    mWorksheet.Cells(k, 3) = R500_nitrate_bx_status
                    mWorksheet.Cells(k, 4) = crit_N_status

                    mWorksheet.Range(mWorksheet.Cells(k, 3), mWorksheet.Cells(k, 4)).Font.Bold = True
                    mWorksheet.Range(mWorksheet.Cells(k, 3), mWorksheet.Cells(k, 4)).Font.Size = ANALYTE_ROW_START


                    ' Phosphate-P and the combined comment appear only when some sample has a
                    ' phosphate result and the dryland option is checked. Either way, k ends on
                    ' the row for the potassium line: row 29 or row 27.
                    If status_N_2d_trend And radDryland.Checked Then
                        k += 1
                        mWorksheet.Cells(k, 1) = "Phosphate-P"
                        mWorksheet.Cells(k, 3) = P_Lin_bx_Status

                        mWorksheet.Range(mWorksheet.Cells(k, 3), mWorksheet.Cells(k, 3)).Font.Bold = True
                        mWorksheet.Range(mWorksheet.Cells(k, 3), mWorksheet.Cells(k, 3)).Font.Size = ANALYTE_ROW_START

                        k += 1
                        mWorksheet.Cells(k, 1) = "Combined N and P"

                        mWorksheet.Cells(k, 4) = newStatus

                        ' Columns 4 back to 3 span C:D of the combined row.
                        mWorksheet.Range(mWorksheet.Cells(k, 4), mWorksheet.Cells(k, 3)).Font.Bold = True
                        mWorksheet.Range(mWorksheet.Cells(k, 4), mWorksheet.Cells(k, 3)).Font.Size = ANALYTE_ROW_START
                        k += 1
                    Else
                        k += 1
                    End If
                    If status_P_2d_trend Then
                        mWorksheet.Cells(k, 1) = "Overall Trend K%"
                        mWorksheet.Cells(k, 3) = K_sakcStatus

                        mWorksheet.Range(mWorksheet.Cells(k, 3), mWorksheet.Cells(k, 3)).Font.Bold = True
                        mWorksheet.Range(mWorksheet.Cells(k, 3), mWorksheet.Cells(k, 3)).Font.Size = ANALYTE_ROW_START
                    End If

                End If

                '' Write disclaimer
                ''
                writeDisclaimer(myExcelWorksheet, 34)

                ' Rows 39 to 43 repeat the page header for the second printed page, using the same
                ' trading, farm, paddock and station values.
                k = 39
                myExcelWorksheet.Cells(k, 11) = " Page 2 of 2"
                myExcelWorksheet.Range(myExcelWorksheet.Cells(k, ANALYTE_ROW_START), myExcelWorksheet.Cells(k, ANALYTE_ROW_START)).Font.Size = 9
                myExcelWorksheet.Cells(k + 1, 1) = "Trading Name : "
                myExcelWorksheet.Cells(k + 1, 3) = m_TradingName
                myExcelWorksheet.Cells(k + 2, 1) = "Farm Name : "
                myExcelWorksheet.Cells(k + 2, 3) = m_FarmName
                myExcelWorksheet.Cells(k + 3, 1) = "Paddock Name : "
                myExcelWorksheet.Cells(k + 3, 3) = m_PaddockName
                myExcelWorksheet.Cells(k + 4, 1) = "MET Station : "
                myExcelWorksheet.Cells(k + 4, 3) = METstation
                myExcelWorksheet.Range(myExcelWorksheet.Cells(k + 4, 3), myExcelWorksheet.Cells(k + 4, 2)).Font.Bold = True
                myExcelWorksheet.Range(myExcelWorksheet.Cells(k + 4, 3), myExcelWorksheet.Cells(k + 4, 2)).Font.Color = ColorTranslator.ToOle(Color.Maroon)

                '' Write disclaimer
                ''
                writeDisclaimer(myExcelWorksheet, 71)


                '----------------------------------------------------------------------
                ' Draw Advisers logo - when we bmp to insert, must keep the aspect ratio of the shape to avoid distortion
                '----------------------------------------------------------------------

                Try
                    ' A failure in any drawGraphic call is ignored, and the comments box is
                    ' still written.
                    Dim bitmapFilename As String = getAdviserBitmapFilename(1)
                    drawGraphic(myExcelWorksheet, bitmapFilename, 555, 5, 100, 77)
                    drawGraphic(myExcelWorksheet, bitmapFilename, 555, 580, 100, 77)

                    bitmapFilename = ApplicationPath() & "CalriVan_LogoOnly.jpg"
                    drawGraphic(myExcelWorksheet, bitmapFilename, 600, 500, 55, 40)
                    drawGraphic(myExcelWorksheet, bitmapFilename, 600, 1075, 55, 40)
                Catch ex As Exception

                End Try

                Try
                    ' The comments box is a merged, thin-bordered block from row 60 across columns
                    ' A to H that holds the form's comment text. Any failure while building it is
                    ' ignored.
                    k = 59
                    myExcelWorksheet.Cells(k, 1) = "COMMENTS :"
                    myExcelWorksheet.Range(myExcelWorksheet.Cells(k, 1), myExcelWorksheet.Cells(k, 1)).Font.Size = 9
                    myExcelWorksheet.Range(myExcelWorksheet.Cells(k, 1), myExcelWorksheet.Cells(k, 1)).Font.Bold = True
                    With myExcelWorksheet.Range(myExcelWorksheet.Cells(k + 1, 1), myExcelWorksheet.Cells(k + ANALYTE_ROW_START, 8))
                        .MergeCells = True
                        .VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                        .HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                        .WrapText = True
                        .Orientation = 0
                        .AddIndent = False
                        .IndentLevel = 0
                        .ShrinkToFit = False

                        .Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlLineStyleNone
                        .Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlLineStyleNone

                        With .Borders(Excel.XlBordersIndex.xlEdgeLeft)
                            .LineStyle = Excel.XlLineStyle.xlContinuous
                            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                            .Weight = Excel.XlBorderWeight.xlThin
                        End With

                        With .Borders(Excel.XlBordersIndex.xlEdgeTop)
                            .LineStyle = Excel.XlLineStyle.xlContinuous
                            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                            .Weight = Excel.XlBorderWeight.xlThin
                        End With

                        With .Borders(Excel.XlBordersIndex.xlEdgeBottom)
                            .LineStyle = Excel.XlLineStyle.xlContinuous
                            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                            .Weight = Excel.XlBorderWeight.xlThin
                        End With

                        With .Borders(Excel.XlBordersIndex.xlEdgeRight)
                            .LineStyle = Excel.XlLineStyle.xlContinuous
                            .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                            .Weight = Excel.XlBorderWeight.xlThin
                        End With

                        .Value = txtComments.Text

                    End With


                Catch ex As Exception

                End Try

                ''finally, format the cell width of report page

                With myExcelWorksheet
                    Dim columnRange As Excel.Range
                    columnRange = .Columns("A:A")
                    columnRange.ColumnWidth = ANALYTE_ROW_START


                    columnRange = .Columns("B:B")
                    columnRange.ColumnWidth = 7.71

                    columnRange = .Columns("C:C")
                    columnRange.ColumnWidth = 12.29

                    columnRange = .Columns("D:G")
                    columnRange.ColumnWidth = ANALYTE_ROW_START

                    columnRange = .Columns("H:H")
                    columnRange.ColumnWidth = 7.71

                    columnRange = .Columns("I:I")
                    columnRange.ColumnWidth = 8.57

                    columnRange = .Columns("J:J")
                    columnRange.ColumnWidth = 8.71

                    columnRange = .Columns("K:K")
                    columnRange.ColumnWidth = 7.29

                    columnRange = .Columns("L:L")
                    columnRange.ColumnWidth = 7.57

                    columnRange = .Columns("M:M")
                    columnRange.ColumnWidth = 9

                    columnRange = .Columns("N:N")
                    columnRange.ColumnWidth = 7.43

                End With

                'format print settings

                Try
                    ' Margins of 0.19685 inches are 5 mm each, and the page is A4 landscape. If
                    ' any step fails, including reading or setting ActivePrinter, the remaining
                    ' settings are skipped.
                    With myExcelWorksheet.PageSetup
                        Dim prt As String = ""
                        prt = myExcelApp.ActivePrinter

                        .Application.ActivePrinter = prt
                        .LeftMargin = .Application.InchesToPoints(0.196850393700787)
                        .RightMargin = .Application.InchesToPoints(0.196850393700787)
                        .TopMargin = myExcelApp.InchesToPoints(0.196850393700787)
                        .BottomMargin = myExcelApp.InchesToPoints(0.196850393700787)
                        .PaperSize = Excel.XlPaperSize.xlPaperA4
                        .Orientation = Excel.XlPageOrientation.xlLandscape
                    End With
                Catch ex As Exception

                End Try

                'Save report worksheet before doing the reports
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Report"), Excel.Worksheet)
                ' Copy with one positional argument inserts the duplicate before Report. The next
                ' line takes Worksheets(1) as that duplicate, which expects Report to be the first
                ' sheet at this point.
                myExcelWorksheet.Copy(myExcelWorkbook.Worksheets("Report"))
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets(1), Excel.Worksheet)

                With myExcelWorksheet
                    ' Trims the duplicate towards a nitrogen-only page. Trends rows 25 to 27 move
                    ' down four rows, the sample table I7:N22 is emptied, page two (A38:N73) is
                    ' emptied, and the moved third trends row (A31:C31) is blanked.
                    .Range("A25:D27").Cut(.Range("A29:D31"))
                    .Range("I7:N22").ClearContents()
                    ' Scale factors apply to the current size, so Chart 1 grows to about 144% of
                    ' its pasted width (0.93 × 1.552) and 106% of its pasted height (0.8 × 1.323).
                    .Shapes.Item("Chart 1").ScaleWidth(1.55206513, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)
                    .Shapes.Item("Chart 1").ScaleHeight(1.32291663, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoScaleFrom.msoScaleFromTopLeft)

                    .Range("A38:N73").ClearContents()
                    .Range("A31:C31").ClearContents()
                    ' Both deletes share one Try, so if Chart 3 cannot be found, Chart 2 is left
                    ' in place.
                    Try
                        .Shapes.Item("Chart 3").Delete()
                        .Shapes.Item("Chart 2").Delete()
                    Catch ex As Exception

                    End Try
                    Try
                        ' Picture 5 and Picture 7 are the shape names the code expects for two of
                        ' the inserted images; if either is missing the failure is ignored.
                        .Shapes.Item("Picture 5").Delete()
                        .Shapes.Item("Picture 7").Delete()
                    Catch ex As Exception

                    End Try

                    ' Removes the comments box and the disclaimer row from the copy; Clear removes
                    ' both contents and formats.
                    .Range("A60:H69").ClearFormats()
                    .Range("A60:H69").Clear() 'conclusion text
                    .Range("A60:H69").ClearOutline()
                    .Range("A72:J72").ClearFormats()
                    .Range("A72:J72").Clear() 'disclaimer
                    .Range("A72:J72").ClearFormats()

                    ' The duplicate becomes a one-page N Report, and the original summary becomes
                    ' NPK Report with two pages.
                    .Name = "N Report"
                    myExcelWorksheet.Cells(2, 11) = "Page 1 of 1"
                End With

                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Report"), Excel.Worksheet)
                myExcelWorksheet.Name = "NPK Report"
                myExcelWorksheet.Cells(2, 11) = "Page 1 of 2"
                mWorksheet = Nothing

                ' The three working sheets stay in the saved workbook, hidden, along with their
                ' data, fits and source charts.
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Nitrogen"), Excel.Worksheet)
                myExcelWorksheet.Visible = Excel.XlSheetVisibility.xlSheetHidden
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Phosphorus"), Excel.Worksheet)
                myExcelWorksheet.Visible = Excel.XlSheetVisibility.xlSheetHidden
                myExcelWorksheet = DirectCast(myExcelWorkbook.Worksheets("Potassium"), Excel.Worksheet)
                myExcelWorksheet.Visible = Excel.XlSheetVisibility.xlSheetHidden

                Dim mDialog As New SaveFileDialog()

                With mDialog
                    .AddExtension = True
                    .CheckFileExists = False
                    .OverwritePrompt = True
                    .CheckPathExists = True
                    .DefaultExt = ".xls"
                    .Filter = "Microsoft Excel Workbook|*.xls"
                    .FilterIndex = 1
                    ' The start folder comes from the saved ReportPath setting and defaults to the
                    ' user's Documents folder. The folder of the chosen file is stored back into
                    ' the same setting after a successful choice.
                    .InitialDirectory = GetSetting(ApplicationTitle, "System", "ReportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
                    .RestoreDirectory = True
                    .ShowHelp = False
                    .Title = "Cotton Petiole Report Export To Excel file selection"

                End With

                Dim mResult As DialogResult = mDialog.ShowDialog
                Dim mFilename As String = mDialog.FileName

                ' Disposed before the result is used; only the result and file name are needed
                ' afterwards.
                mDialog.Dispose()

                ' Cancelling the dialog is not treated as a failure. The method returns True, and
                ' the Finally then closes the workbook without saving.
                If mResult = DialogResult.OK Then

                    SaveSetting(ApplicationTitle, "System", "ReportPath", System.IO.Path.GetDirectoryName(mFilename))

                    Try

                        ' The workbook is saved to the chosen path, and the .xls extension is
                        ' added when the user typed none.
                        myExcelWorkbook.SaveAs(mFilename)
                        MessageBox.Show("Cotton Petiole Report exported to Excel successfully.", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return True
                    Catch ex As Exception

                        MessageBox.Show("Error saving the Excel file - " & ex.Message, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End Try


                Else
                    Return True
                End If


            Catch ex As Exception
                ' Reports the message, stack trace and source. Execution then passes through the
                ' Finally blocks to the closing Return False.
                MessageBox.Show("Error exporting to Excel file - " & ex.Message & " : " & ex.StackTrace & " [Source :" & ex.Source & "]", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                'release the Interop objects

                If Not myExcelWorkbook Is Nothing Then myExcelWorkbook.Close(TriState.False)
                ' The workbook is closed without saving first, then any other open workbooks, then
                ' Excel is quit. This runs on every path out of the inner Try, including the early
                ' Return statements.
                If Not myExcelApp Is Nothing AndAlso Not myExcelApp.Workbooks Is Nothing Then myExcelApp.Workbooks.Close()
                If Not myExcelApp Is Nothing Then myExcelApp.Quit()

                myExcelWorksheet = Nothing
                myExcelWorkbook = Nothing
                myExcelApp = Nothing

            End Try

        Finally
            currentCulture.CurrentCulture = oldCulture
        End Try
        ' Reached only after the older-Excel fallback or after the inner Catch has reported an
        ' error.
        Return False

    End Function

End Class
