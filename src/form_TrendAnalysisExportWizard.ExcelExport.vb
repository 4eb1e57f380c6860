Imports SoilMate.Data
Imports Microsoft.Office.Interop

Partial Public Class form_TrendAnalysisExportWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the trend table through Excel (one-based OutputCols layout, headers on row 4, one row
    ''' per test from row 5), adds one chart per analyte on the first sheet when charts are ticked,
    ''' then asks where to save. Returns True when saved or the dialog is cancelled.
    ''' </summary>
    Private Function doExport() As Boolean
        ' A single data context serves the whole export. The Linq navigation properties read in
        ' the row loop below (LabTest, PaddockSection, Paddock and so on) are reached through it,
        ' so it must stay usable until the loop ends.
        Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim paddockIDs = (From p In m_paddockIDCollection Select p.PaddockID).ToList
        ' Paddock order when the X axis runs over paddocks or there is a chart per paddock.
        Dim byPaddock As Boolean = radPaddock.Checked Or chkPerPaddock.Checked
        ' The filter runs in the database. ToList then loads the rows before sorting, so the
        ' orderings run in memory. When byPaddock is False the first key is "" for every row, so
        ' rows sort by sample date and then test ID. The final LabTestID key keeps all analytes of
        ' one test adjacent, which the row loop relies on.
        Dim list = (From x In db.LabTestAnalytes
                    Where paddockIDs.Contains(x.LabTest.PaddockSection.ManagementZone.PaddockID) _
                    And x.LabTest.AnalysisDate >= dateFrom.Value _
                    And x.LabTest.AnalysisDate <= dateTo.Value _
                    And m_analyteIDCollection.Contains(x.AnalyteID)
                    Select x).ToList _
                   .OrderBy(Function(x) If(byPaddock, x.LabTest.PaddockSection.ManagementZone.Paddock.PaddockName, "")) _
                   .ThenBy(Function(x) x.LabTest.SampleDate).ThenBy(Function(x) x.LabTestID).ToList

        ' mode is subtracted from every OutputCols index. The header loop starts mode columns in,
        ' so the leading name columns that a single organisation or farm makes constant are left
        ' out. The remaining columns then shift left by mode. For example, with mode 1 the Farm
        ' header lands in column 1.
        Dim mode As OutputModes = OutputModes.byOrganisation
        Dim heading As String = "Trend Analysis Data"
        If m_organisationIDCollection.Count = 1 Then
            heading &= " for Trading Name: " & db.Organisations.First(Function(o) o.OrganisationID = m_organisationIDCollection(0)).OrganisationName
            mode = OutputModes.byFarm
            If m_farmIDCollection.Count = 1 Then
                heading &= ", Farm: " & db.Farms.First(Function(f) f.FarmID = m_farmIDCollection(0)).FarmName
                mode = OutputModes.byPaddock
            End If
        End If
        ' withEval picks three columns per analyte (Result, Lower, Upper) or one. addExportChart
        ' tests the same condition, so the chart columns follow this layout.
        Dim withEval As Boolean = m_evaluationID <> -1 Or m_htEvaluationPlant.Count > 0
        ' Ranges are limited to Rating 0 and sorted newest UpdateVer first. The query runs on each
        ' call, which is one or two database queries per result when evaluating.
        Dim ranges = Function(evaluationID As Integer, analyteID As Integer?) (From ear In db.EvaluationAnalyteRanges
                                                                               Where ear.EvaluationID = evaluationID And ear.AnalyteID = analyteID And ear.Ref_AnalyteStatus.Rating = 0
                                                                               Order By ear.UpdateVer Descending Select ear.LowerLevel, ear.UpperLevel).ToList

        Dim xlApp As Excel.Application = Nothing
        Dim xlBook As Excel.Workbook = Nothing
        Try
            ' Excel runs hidden and is never shown. The Finally block closes, quits and releases
            ' it on every path, including errors and a cancelled save.
            xlApp = New Excel.ApplicationClass
            xlApp.Visible = False
            xlBook = xlApp.Workbooks.Add
            ' Worksheets.Add inserts the new sheet before the active one. The data therefore goes
            ' to sheet 2, and sheet 1 holds the charts that addExportChart always places on
            ' Worksheets(1).
            If check_AnalyteChart.Checked And xlBook.Worksheets.Count < 2 Then xlBook.Worksheets.Add()
            Dim xlSheet As Excel.Worksheet = CType(xlBook.Worksheets(If(check_AnalyteChart.Checked, 2, 1)), Excel.Worksheet)
            If check_AnalyteChart.Checked Then CType(xlBook.Worksheets(1), Excel.Worksheet).Name = "Charts"
            xlSheet.Name = "TrendData"

            xlSheet.Cells(1, 1) = heading
            Dim headers() As String = {"TradingName", "Farm", "Paddock", "LabTest", "Barcode", "Year", "Season", "SampleDate", "Depth"}
            ' headers(c - 1) requires OutputCols.TradingName to Depth to run from 1 to 9 in the
            ' array's order.
            For c As Integer = OutputCols.TradingName + mode To OutputCols.Depth
                xlSheet.Cells(4, c - mode) = headers(c - 1)
            Next
            ' These headers follow m_analyteCollection, while results are placed by
            ' m_analyteIDCollection.IndexOf, so both lists must hold analytes in the same order.
            ' addExportChart computes the same first result column as 10 - mode, so
            ' OutputCols.Analyte must match that.
            For i As Integer = 0 To m_analyteCollection.Count - 1
                If withEval Then
                    xlSheet.Cells(3, OutputCols.Analyte + i * 3 - mode) = m_analyteCollection(i).Description
                    xlSheet.Cells(4, OutputCols.Analyte + i * 3 - mode) = "Result"
                    xlSheet.Cells(4, OutputCols.Analyte + i * 3 + 1 - mode) = "Lower"
                    xlSheet.Cells(4, OutputCols.Analyte + i * 3 + 2 - mode) = "Upper"
                Else
                    xlSheet.Cells(4, OutputCols.Analyte + i - mode) = m_analyteCollection(i).Description
                End If
            Next

            ' row starts on the header row and is incremented before the first write, so data
            ' begins on row 5. After the loop it holds the last data row, or 4 when no data was
            ' found.
            Dim row As Integer = 4
            Dim labTest As Linq.LabTest = Nothing
            For Each lta As Linq.LabTestAnalyte In list
                ' A new row starts when the test changes; the list is ordered by test within
                ' paddock or date.
                If labTest Is Nothing OrElse labTest.LabTestID <> lta.LabTestID Then
                    row += 1
                    labTest = lta.LabTest
                    Dim pdk As Linq.Paddock = labTest.PaddockSection.ManagementZone.Paddock
                    If mode = OutputModes.byOrganisation Then xlSheet.Cells(row, OutputCols.TradingName) = pdk.Farm.Organisation.OrganisationName
                    If mode <> OutputModes.byPaddock Then xlSheet.Cells(row, OutputCols.Farm - mode) = pdk.Farm.FarmName
                    xlSheet.Cells(row, OutputCols.Paddock - mode) = pdk.PaddockName
                    xlSheet.Cells(row, OutputCols.LabTest - mode) = labTest.SampleBagRef
                    xlSheet.Cells(row, OutputCols.SampleBarcode - mode) = labTest.Barcode
                    xlSheet.Cells(row, OutputCols.Year - mode) = labTest.PaddockSection.ManagementZone.SeasonYear.GrowingYear
                    xlSheet.Cells(row, OutputCols.Season - mode) = labTest.PaddockSection.ManagementZone.SeasonYear.Ref_Season.Description
                    xlSheet.Cells(row, OutputCols.SampleDate - mode) = labTest.SampleDate.ToShortDateString
                    ' Depth reads "from - to" from the prelogged row without a paddock section,
                    ' or from the RALTEVIA soil record.
                    Dim pre = labTest.LabTestPreloggeds.Where(Function(p) Not p.PaddockSectionID.HasValue).FirstOrDefault
                    ' An empty Nullable gives "" from ToString, so a missing end leaves its side
                    ' blank, as in " - 10".
                    If pre IsNot Nothing AndAlso (pre.SampleDepthFrom.HasValue Or pre.SampleDepthTo.HasValue) Then
                        xlSheet.Cells(row, OutputCols.Depth - mode) = pre.SampleDepthFrom.ToString & " - " & pre.SampleDepthTo.ToString
                    ElseIf labTest.LabTestPreloggeds.Count = 0 AndAlso labTest.LabTestRALTEVIASoil IsNot Nothing AndAlso (labTest.LabTestRALTEVIASoil.SampleDepthFrom.HasValue Or labTest.LabTestRALTEVIASoil.SampleDepthTo.HasValue) Then
                        xlSheet.Cells(row, OutputCols.Depth - mode) = labTest.LabTestRALTEVIASoil.SampleDepthFrom.ToString & " - " & labTest.LabTestRALTEVIASoil.SampleDepthTo.ToString
                    End If
                End If

                ' The query kept only IDs in m_analyteIDCollection, so IndexOf finds each one.
                ' With withEval, idx 1 and mode 0, the result goes to OutputCols.Analyte + 3.
                Dim idx As Integer = m_analyteIDCollection.IndexOf(lta.AnalyteID)
                Dim col As Integer = If(withEval, OutputCols.Analyte + idx * 3, OutputCols.Analyte + idx) - mode
                If lta.Ref_Analyte.AnalyteTypeID = AnalyteTypes.Descriptive Then
                    xlSheet.Cells(row, col) = lta.ResultText
                Else
                    xlSheet.Cells(row, col) = lta.ResultValue
                End If

                ' A per-test plant evaluation takes precedence over the form-wide one; a range
                ' missing for the analyte is looked up for its group analyte.
                Dim evaluationID As Integer = If(m_htEvaluationPlant.Contains(lta.LabTestID), CInt(m_htEvaluationPlant(lta.LabTestID)), m_evaluationID)
                ' When withEval is False, evaluationID is always -1. The col + 1 and col + 2 cells
                ' are therefore written only in the three-column layout and never overwrite the
                ' next analyte.
                If evaluationID <> -1 Then
                    Dim r2 = ranges(evaluationID, lta.AnalyteID)
                    If r2.Count = 0 Then r2 = ranges(evaluationID, (From x In db.AnalyteGroupAnalytes Where x.AnalyteID = lta.AnalyteID Select x.Ref_AnalyteGroup.AnalyteID).FirstOrDefault())
                    If r2.Count > 0 Then
                        ' The first row is the one with the highest UpdateVer.
                        xlSheet.Cells(row, col + 1) = r2.First.LowerLevel
                        xlSheet.Cells(row, col + 2) = r2.First.UpperLevel
                    End If
                End If
            Next

            If check_AnalyteChart.Checked Then
                ' xAxisCol is an unshifted OutputCols index; addExportChart subtracts mode itself.
                Dim xAxisCol As Integer = If(check_PaddockNameForX.Checked, OutputCols.Paddock, OutputCols.SampleDate)
                ' Series cover rows startRow + 1 to r. Setting startRow to r after each group
                ' starts the next group on the following row.
                Dim startRow As Integer = 4
                Dim nIndexY As Integer = 0
                ' With no data rows, row is 4 and no charts are made.
                For r As Integer = 5 To row
                    ' Per paddock, a row of charts ends at each paddock's last row; otherwise one
                    ' row of charts covers all rows.
                    Dim sPaddock As String = xlSheet.Cells(r, OutputCols.Paddock - mode).Value
                    ' The paddock test compares cell text, which works because chkPerPaddock
                    ' forces the paddock-first sort. The r = row test short-circuits, so the row
                    ' after the last one is never read.
                    If r = row OrElse (chkPerPaddock.Checked AndAlso xlSheet.Cells(r + 1, OutputCols.Paddock - mode).Value <> sPaddock) Then
                        For i As Integer = 0 To m_analyteCollection.Count - 1
                            ' i sets the chart's grid column and nIndexY its grid row. For
                            ' example, the third analyte of the second group sits at 430, 165
                            ' points.
                            addExportChart(mode, 0, i, xlBook, xlSheet, i, nIndexY, startRow, r, xAxisCol, If(chkPerPaddock.Checked, sPaddock, ""))
                        Next
                        startRow = r
                        nIndexY += 1
                    End If
                Next
            End If

            ' The dialog opens only after the workbook is built. Cancelling discards the workbook
            ' but still returns True.
            Dim dialog As New SaveFileDialog()
            With dialog
                .AddExtension = True
                .OverwritePrompt = True
                .DefaultExt = ".xls"
                .Filter = "Microsoft Excel|*.xls"
                ' The last save folder is read from the VB settings store and written back after a
                ' successful choice.
                .InitialDirectory = GetSetting(ApplicationTitle, "System", "ReportPath", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
                .RestoreDirectory = True
                .Title = "SoilMate Export To Excel file selection"
            End With
            Dim dr As DialogResult = dialog.ShowDialog
            Dim filename As String = dialog.FileName
            ' FileName is read before Dispose so it is still available afterwards.
            dialog.Dispose()
            If dr <> DialogResult.OK Then Return True

            SaveSetting(ApplicationTitle, "System", "ReportPath", IO.Path.GetDirectoryName(filename))
            xlBook.SaveAs(filename)
            MessageBox.Show("Export To Excel Successful", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Catch ex As Exception
            ' Any failure, whether a query, a First lookup that finds nothing, or a COM call, ends
            ' here and leads to Return False.
            MessageBox.Show("Error exporting to Excel file - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Close(False) discards the workbook without prompting. Quit and the releases let the
            ' hidden Excel process end.
            If xlBook IsNot Nothing Then xlBook.Close(False)
            If xlApp IsNot Nothing Then xlApp.Quit()
            ReleaseObject(xlBook)
            ReleaseObject(xlApp)
        End Try
        Return False
    End Function

End Class
