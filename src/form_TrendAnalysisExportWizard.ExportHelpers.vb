' Holds the export helpers for the trend analysis wizard. WriteExcelRow writes one lab-test
' analyte result per call into a C1 Excel sheet: sample identifiers, paddock, farm and
' organisation names, season, depth and the result value. addExportChart builds one line chart per
' analyte in an Excel interop workbook, using isExcelColumnEmpty to leave out empty result
' columns. The check-box handlers call ListAnalyteType to keep the analyte list in step with the
' chosen sample types and date range, and the remaining handlers keep the chart options consistent
' with each other. Most column positions move left by the numeric value of the output mode.
Imports SoilMate.Data
Imports SoilMate.Linq
Imports SoilMate.ComboItems
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization

Imports C1.C1Excel

Partial Public Class form_TrendAnalysisExportWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Performs an implicit release of the specified COM object
    ''' </summary>
    ''' <param name="obj">COM object to release</param>
    Private Sub ReleaseObject(ByVal obj As Object)
        ' Any exception from the release is swallowed, so the caller carries on either way.
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' The collection runs whether or not the release threw.
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one line chart for analyte i to the first worksheet, plotting rows _startRow + 1
    ''' through _row, and removes the chart again when every candidate column is empty. The incoming
    ''' nColumnSize is replaced below.
    ''' </summary>
    Private Sub addExportChart(ByVal _outputmode As OutputModes,
                                        ByVal nColumnSize As Integer,
                                        ByVal i As Integer,
                                        ByVal _oWorkbook As Microsoft.Office.Interop.Excel.Workbook,
                                        ByVal _oWorksheet As Microsoft.Office.Interop.Excel.Worksheet,
                                        ByVal nIndexX As Integer,
                                        ByVal nIndexY As Integer,
                                        ByVal _startRow As Integer,
                                        ByVal _row As Integer,
                                        ByVal xAxisCol As Integer,
                                        Optional ByVal sPaddockName As String = "")

        Dim nStart As Integer = 0
        Dim sPaddockNameAppend As String = ""
        If sPaddockName <> "" Then
            sPaddockNameAppend = " " + sPaddockName
        End If

        ' With an evaluation or evaluation plants, each analyte takes three adjacent columns, so
        ' three series (indexes 0 to 2) are tried. For example, i = 2 with an output mode of 1
        ' starts at 2 * 3 + 10 - 1 = 15 (columns 15, 16, 17). Otherwise only one column is used, 2
        ' + 10 - 1 = 11.
        If m_evaluationID <> -1 Or m_htEvaluationPlant.Count > 0 Then
            nStart = i * 3 + 10 - _outputmode
            nColumnSize = 2
        Else
            nStart = (i + 10 - _outputmode)
            nColumnSize = 0
        End If

        Dim oSheet As Microsoft.Office.Interop.Excel.ChartObjects = CType(_oWorkbook.Worksheets(1).ChartObjects(Type.Missing), Microsoft.Office.Interop.Excel.ChartObjects)
        ' Charts sit on a 215 by 165 point grid: nIndexX = 2, nIndexY = 1 places the chart's
        ' top-left corner at (430, 165).
        Dim chartColumn As Microsoft.Office.Interop.Excel.ChartObject = oSheet.Add(nIndexX * 215, nIndexY * 165, CHART_WIDTH, CHART_HEIGHT)

        ' The array has nColumnSize + 1 entries, one flag per candidate column.
        Dim iSkipSeries() As Boolean = New Boolean(nColumnSize) {}
        Dim iCount As Integer = 0
        Dim r As Integer = 0
        Dim n As Integer = 0
        Dim oChart As Microsoft.Office.Interop.Excel.Chart = chartColumn.Chart
        With oChart
            .ChartType = Microsoft.Office.Interop.Excel.XlChartType.xlLineMarkers

            ' Only the count of non-empty columns matters here, so the downward order has no
            ' effect on the result.
            For iColCounter As Integer = nColumnSize To 0 Step -1
                iSkipSeries(iColCounter) = isExcelColumnEmpty(_oWorksheet, nStart + iColCounter, _startRow + 1, _row)
                If iSkipSeries(iColCounter) = False Then
                    iCount = iCount + 1
                End If
            Next

            ' Deleting the just-added chart object leaves no blank chart on the sheet, and the
            ' early exit skips the title and axis setup.
            If iCount = 0 Then
                chartColumn.Delete()
                Exit Sub
            Else
                ' SetSourceData replaces the chart's default data with the first non-empty column.
                ' Exit For leaves n at that column's index for the next loop.
                For n = 0 To nColumnSize
                    If iSkipSeries(n) = False Then
                        .SetSourceData(_oWorksheet.Range(_oWorksheet.Cells(_startRow + 1, nStart + n), _oWorksheet.Cells(_row, nStart + n)), Microsoft.Office.Interop.Excel.XlRowCol.xlColumns)
                        Exit For
                    End If
                Next

                ' Starting at n + 1 adds every later non-empty column as an extra series without
                ' repeating the first one.
                For n = n + 1 To nColumnSize
                    If iSkipSeries(n) = False Then
                        .SeriesCollection().Add(_oWorksheet.Range(_oWorksheet.Cells(_startRow + 1, (nStart + n)), _oWorksheet.Cells(_row, (nStart + n))))
                    End If
                Next

                ' SeriesCollection is 1-based and holds only the columns that were added, so n
                ' advances only for columns that were not skipped. That keeps series n matched to
                ' column nStart + r. With sheet name Data and nStart 15, r = 0 gives the name
                ' formula =Data!R4C15, the header in row 4. An error on one series is swallowed so
                ' the remaining series still get names and X values.
                n = 1
                For r = 0 To nColumnSize
                    Try
                        If iSkipSeries(r) = False Then
                            .SeriesCollection(n).Name = String.Format("={0}!R{1}C{2}", _oWorksheet.Name, 4, nStart + r)
                            .SeriesCollection(n).XValues =
                                String.Format("={0}!R{1}C{2}:R{3}C{2}", _oWorksheet.Name, _startRow + 1, xAxisCol - _outputmode, _row)
                            n = n + 1
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If

            .HasTitle = True
            ' The title is the analyte description, plus a space and the paddock name when one is
            ' given.
            .ChartTitle.Text = m_analyteCollection(i).Description & sPaddockNameAppend

            With .Axes(Microsoft.Office.Interop.Excel.XlAxisType.xlValue, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary)
                .HasTitle = True
                ' A Nothing unit gives a blank axis title.
                .AxisTitle.Text = IIf(Not m_analyteCollection(i).Unit Is Nothing, m_analyteCollection(i).Unit, "")
                .HasMajorGridlines = True
                .HasMinorGridlines = False
            End With

            With .Axes(Microsoft.Office.Interop.Excel.XlAxisType.xlCategory, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary)
                ' A label and a tick mark are set on every category.
                .CrossesAt = 1
                .TickLabelSpacing = 1
                .TickMarkSpacing = 1
                .AxisBetweenCategories = True
                .ReversePlotOrder = False

            End With

        End With
    End Sub

    ''' <summary>
    ''' Writes one analyte result into the C1 sheet. Because _labTest starts as Nothing, the header
    ''' block runs on every call, so values go to row _row + 1. The paddock, farm and organisation
    ''' arguments are compared against that test's records and are not changed for the caller.
    ''' </summary>
    Private Sub WriteExcelRow(ByVal _labTestAnalyte As Linq.LabTestAnalyte, _
                                 ByVal _row As Integer, _
                                 ByVal _outputmode As OutputModes, _
                                 ByVal _c1Sheet As C1.C1Excel.XLSheet, _
                                 ByVal _paddock As Linq.Paddock, _
                                 ByVal _farm As Linq.Farm, _
                                 ByVal _organisation As Linq.Organisation)

        Dim _labTest As Linq.LabTest = Nothing
        If _labTest Is Nothing OrElse _labTest.LabTestID <> _labTestAnalyte.LabTestID Then

            _row += 1 '//increment the row reference
            _labTest = _labTestAnalyte.LabTest

            '///luckily all our reports are nicely ordered by analyte date
            '//so we have a non-ambiguous group header/footer scenario here

            _c1Sheet(_row, 4 - _outputmode).Value = _labTest.SampleBagRef
            _c1Sheet(_row, 5 - _outputmode).Value = _labTest.Barcode

            ' The checks are nested: the farm is checked only when the paddock differs, and the
            ' organisation only when the farm differs. Passing the current paddock therefore
            ' leaves all three name columns blank. The farm and organisation columns (2 and 1) do
            ' not move with the output mode.
            If _paddock Is Nothing OrElse _paddock.PaddockID <> _labTest.PaddockSection.ManagementZone.PaddockID Then
                _paddock = _labTest.PaddockSection.ManagementZone.Paddock
                _c1Sheet(_row, 3 - _outputmode).Value = _paddock.PaddockName

                If _farm Is Nothing OrElse _farm.FarmID <> _paddock.FarmID Then
                    _farm = _paddock.Farm
                    _c1Sheet(_row, 2).Value = _farm.FarmName

                    If _organisation Is Nothing OrElse _organisation.OrganisationID <> _farm.OrganisationID Then
                        _organisation = _farm.Organisation
                        _c1Sheet(_row, 1).Value = _organisation.OrganisationName
                    End If

                End If
            End If
        End If


        _c1Sheet(_row, 6 - _outputmode).Value = _labTest.PaddockSection.ManagementZone.SeasonYear.GrowingYear
        _c1Sheet(_row, 7 - _outputmode).Value = _labTest.PaddockSection.ManagementZone.SeasonYear.Ref_Season.Description
        ' Depth comes from the pre-logged record that has no PaddockSectionID when any pre-logged
        ' records exist, otherwise from LabTestRALTEVIASoil. From 10 and To 30 gives "10 - 30",
        ' only From gives "10 - ", only To gives " - 30", and neither gives an empty string.
        Dim sDepth As String = ""
        If _labTest.LabTestPreloggeds.Count > 0 Then
            Dim _labTestPrelogged As Linq.LabTestPrelogged = _labTest.LabTestPreloggeds.Where(Function(LabTestPrelogged) LabTestPrelogged.PaddockSectionID Is Nothing).FirstOrDefault
            If Not _labTestPrelogged Is Nothing Then
                If _labTestPrelogged.SampleDepthFrom.HasValue Or _labTestPrelogged.SampleDepthTo.HasValue Then
                    If _labTestPrelogged.SampleDepthFrom.HasValue Then
                        sDepth &= _labTestPrelogged.SampleDepthFrom.Value
                    End If
                    sDepth += " - "
                    If _labTestPrelogged.SampleDepthTo.HasValue Then
                        sDepth &= _labTestPrelogged.SampleDepthTo.Value
                    End If
                End If
            End If
        Else
            If Not _labTest.LabTestRALTEVIASoil Is Nothing AndAlso (_labTest.LabTestRALTEVIASoil.SampleDepthFrom.HasValue Or _labTest.LabTestRALTEVIASoil.SampleDepthTo.HasValue) Then
                If _labTest.LabTestRALTEVIASoil.SampleDepthFrom.HasValue Then
                    sDepth &= _labTest.LabTestRALTEVIASoil.SampleDepthFrom.Value
                End If
                sDepth += " - "
                If _labTest.LabTestRALTEVIASoil.SampleDepthTo.HasValue Then
                    sDepth &= _labTest.LabTestRALTEVIASoil.SampleDepthTo.Value
                End If
            End If
        End If
        _c1Sheet(_row, 9 - _outputmode).Value = sDepth

        ' The result column is the analyte's position in m_analyteIDCollection plus 10 minus the
        ' output mode. For example, position 3 with an output mode of 1 gives column 12.
        Dim nColIndex As Integer = m_analyteIDCollection.IndexOf(_labTestAnalyte.AnalyteID) + 10 - _outputmode
        ' Descriptive analytes store text, and every other type stores the numeric ResultValue.
        Select Case CType(_labTestAnalyte.Ref_Analyte.AnalyteTypeID, AnalyteTypes)
            Case AnalyteTypes.Descriptive
                '//text result
                _c1Sheet(_row, nColIndex).Value = _labTestAnalyte.ResultText
            Case Else
                '//analysis number
                _c1Sheet(_row, nColIndex).Value = _labTestAnalyte.ResultValue
        End Select

    End Sub

    ''' <summary>
    ''' Each sample-type check box passes its own type to ListAnalyteType, adding that type's
    ''' analytes when checked and removing them when cleared.
    ''' </summary>
    Private Sub chkSoil_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSoil.CheckedChanged
        ListAnalyteType(AnalyteTypes.Soil, chkSoil.Checked)
    End Sub

    ''' <summary>
    ''' Queries the distinct analytes measured on the selected paddocks between the two dates (both
    ''' ends inclusive) for one sample type, ordered by AnalyteOrder and then description. It then
    ''' adds the missing ones to, or removes them from, list_SelectAnalytes. Nothing happens until
    ''' m_paddockIDCollection is set.
    ''' </summary>
    Private Sub ListAnalyteType(ByVal AnalyteType As Integer, ByVal ShowThem As Boolean)
        If Not m_paddockIDCollection Is Nothing Then
            Dim db As New SoilMate_LinqDataContext(g_connectionString)
            Dim m_analyteCollection As List(Of Linq.Ref_Analyte) = (From LabTestAnalyte In db.LabTestAnalytes
                Where m_paddockIDCollection.Select(Function(p) p.PaddockID).Contains(LabTestAnalyte.LabTest.PaddockSection.ManagementZone.PaddockID) _
                    And LabTestAnalyte.LabTest.AnalysisDate >= CType(Me.dateFrom.Value, DateTime?) _
                    And LabTestAnalyte.LabTest.AnalysisDate <= CType(Me.dateTo.Value, DateTime?) _
                    And LabTestAnalyte.LabTest.TestType.Ref_SampleType.SampleTypeID = AnalyteType
                Select LabTestAnalyte.Ref_Analyte Distinct).OrderBy(Function(Ref_Analyte) Ref_Analyte.AnalyteOrder).ThenBy(Function(Ref_Analyte) Ref_Analyte.Description).ToList

            For Each m_analyte As Linq.Ref_Analyte In m_analyteCollection
                Dim item As New ListViewItem(m_analyte.Description)
                item.Tag = m_analyte
                If ShowThem = True Then
                    'Check whether the item already exists
                    Dim b As Boolean = False
                    ' Items are matched on their displayed description rather than their Tag, so
                    ' two analytes with the same description count as one item.
                    For Each lsvItem In list_SelectAnalytes.Items
                        If lsvItem.text = m_analyte.Description Then
                            b = True
                            Exit For
                        End If
                    Next
                    'Add only if the item doesn't exist already.
                    If b = False Then
                        list_SelectAnalytes.Items.Add(item)
                    End If
                Else
                    For Each lsvItem In list_SelectAnalytes.Items
                        If lsvItem.text = m_analyte.Description Then
                            ' Exit For stops the enumeration right after the collection has been
                            ' changed by the removal.
                            list_SelectAnalytes.Items.Remove(lsvItem)
                            Exit For
                        End If
                    Next
                End If
            Next
            list_SelectAnalytes.Refresh()
        End If
    End Sub

    Private Sub chkPlantTissue_CheckedChanged(
        ByVal sender As System.Object, ByVal e As System.EventArgs
        ) Handles chkPlantTossie.CheckedChanged
        ListAnalyteType(AnalyteTypes.Plant, chkPlantTossie.Checked)
    End Sub

    Private Sub chkPlantSap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlantSap.CheckedChanged
        ListAnalyteType(AnalyteTypes.PlantSap, chkPlantSap.Checked)
    End Sub

    Private Sub chkWater_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWater.CheckedChanged
        ListAnalyteType(AnalyteTypes.Water, chkWater.Checked)
    End Sub

    Private Sub check_AnalyteChart_CheckedChanged(
                                sender As System.Object,
                                e As System.EventArgs
                            ) Handles check_AnalyteChart.CheckedChanged
        ' Clearing the chart option clears and disables the paddock-name option and resets every
        ' grouping choice.
        If check_AnalyteChart.Checked = False Then
            check_PaddockNameForX.Checked = False
            check_PaddockNameForX.Enabled = False
            radPaddock.Checked = False
            radTime.Checked = False
            chkPerPaddock.Checked = False
        Else
            ' The paddock-name option is pre-checked only for a valid date range (from not after
            ' to), but it is enabled either way.
            If dateFrom.Value <= dateTo.Value Then
                check_PaddockNameForX.Checked = True
            End If
            check_PaddockNameForX.Enabled = True

            ' Paddock grouping is the default. chkPerPaddock is checked here, but only
            ' radTime_CheckedChanged changes whether it is enabled.
            radPaddock.Checked = True
            radTime.Checked = False
            chkPerPaddock.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Clears both chart options and hides them, with no explanatory message.
    ''' </summary>
    Private Sub hideChartOption()
        check_AnalyteChart.Checked = False
        check_PaddockNameForX.Checked = False
        check_AnalyteChart.Visible = False
        check_PaddockNameForX.Visible = False
    End Sub


    ''' <summary>
    ''' Clears both chart options and keeps them visible but disabled. The explanation goes in
    ''' lblChartOptions, which grows by 10, and the panel moves down 10 to make room.
    ''' </summary>
    Private Sub disableChartOption()
        check_AnalyteChart.Checked = False
        check_PaddockNameForX.Checked = False
        check_AnalyteChart.Enabled = False
        check_PaddockNameForX.Enabled = False
        lblChartOptions.Text = "No Microsoft Excel 2003 or later version installation is detected on the local machine. It is required to plot the Trend Analysis charts. Trend Analysis chart option is disabled."
        lblChartOptions.Height += 10
        pnlChartOptions.Top += 10

    End Sub

    ''' <summary>
    ''' Returns True when every cell of column nColumn from nRowFrom to nRowTo has a Value of
    ''' Nothing. A column of 0 or less, a reversed range or a start row of 0 or less also counts as
    ''' empty, so addExportChart skips it. Cells are read one at a time through interop.
    ''' </summary>
    Private Function isExcelColumnEmpty(ByRef oWorksheet As Microsoft.Office.Interop.Excel.Worksheet, _
                        ByVal nColumn As Integer, _
                        ByVal nRowFrom As Integer, _
                        ByVal nRowTo As Integer) As Boolean
        If nColumn > 0 Then
            If nRowTo >= nRowFrom Then
                If nRowFrom > 0 Then
                    For i As Integer = nRowFrom To nRowTo
                        If oWorksheet.Cells(i, nColumn).Value IsNot Nothing Then
                            Return False
                        End If
                    Next
                End If
            End If
        End If

        Return True
    End Function

    Private Sub radTime_CheckedChanged(
                                sender As Object,
                                e As EventArgs
                            ) Handles radTime.CheckedChanged
        ' Per-paddock charting can be changed only while time grouping is selected.
        If radTime.Checked = True Then
            chkPerPaddock.Enabled = True
        Else
            chkPerPaddock.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Holds the image indexes for an item's normal and selected states.
    ''' </summary>
    Private Class ExplorerIcon
        Public ImageIndex As Integer
        Public SelectedImageIndex As Integer
    End Class

End Class
