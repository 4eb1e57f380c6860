' Writes a report disclaimer into an Excel worksheet and builds chart content through Office
' Interop: data series with optional trendlines, four growth-stage points drawn as picture
' markers, and an in-crop N series on the secondary axis. Two helpers evaluate quadratic curves
' and return a fixed constant once the input passes 1000. Each chart routine calls NewSeries and
' then reaches the new series by its position in SeriesCollection, so callers must add series in
' the order that makes the passed or fixed index point at the series just created. Worksheet
' ranges come from row and column arguments plus ANALYTE_ROW_START, PLOT_INCROPN_COL_START and
' m_InCropNDataCount.
Imports Microsoft.Office
Imports Microsoft.Office.Interop

Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses two rows starting at myRow: a bold 8-point heading, then the 7-point disclaimer text,
    ''' so the caller must leave both rows free.
    ''' </summary>
    Private Sub writeDisclaimer(ByVal myWorksheet As Excel.Worksheet, ByVal myRow As Integer)
        Dim currentRow As Integer = 0
        currentRow = myRow

        With myWorksheet
            .Cells(currentRow, 1) = "DISCLAIMER"
            .Range(.Cells(currentRow, 1), .Cells(currentRow, 1)).Font.Size = 8
            .Range(.Cells(currentRow, 1), .Cells(currentRow, 1)).Font.Bold = True
            currentRow = currentRow + 1
            .Cells(currentRow, 1) = "The evaluation and recommendation reports provided here are a guide only, and depend on representative samples being analyed. Additionally, environmental and managerial factors influence production, therefore as suppliers of this report, we do not accept any liability whatsoever arising from the application of recommendations, for any damage, loss or injury of any nature and the user takes these evaluations and recommendations on these terms.  This recommendation is made in good faith, based on the best technical information available."
            .Range(.Cells(currentRow, 1), .Cells(currentRow, 1)).Font.Size = 7
            ' Wrapping and merging across columns 1 to ANALYTE_ROW_START lets the long text wrap
            ' over that whole width, and the fixed row height of 30 keeps the wrapped lines
            ' visible, since a merged row does not grow to fit its text on its own.
            .Range(.Cells(currentRow, 1), .Cells(currentRow, ANALYTE_ROW_START)).WrapText = True
            .Range(.Cells(currentRow, 1), .Cells(currentRow, ANALYTE_ROW_START)).MergeCells = True
            .Rows(currentRow).rowheight = 30
        End With
    End Sub

    ''' <summary>
    ''' Evaluates 17.15 - 0.0254x + 0.00001195x²; for x = 500 this gives 17.15 - 12.7 + 2.9875 =
    ''' 7.4375. At x = 1000 the curve reaches 3.7, and any input above 1000 returns the constant 3.8
    ''' instead.
    ''' </summary>
    Private Function getKUpper(ByVal myDayDegrees As Decimal) As Decimal
        getKUpper = 0
        Dim K1 As Decimal = 17.15
        Dim K2 As Decimal = -0.0254
        Dim K3 As Decimal = 0.00001195

        If myDayDegrees > 1000 Then
            getKUpper = 3.8
        Else
            ' The ^ operator yields Double, so the sum is computed in Double and converted back to
            ' Decimal on return.
            getKUpper = +(K1 + K2 * myDayDegrees) + K3 * myDayDegrees ^ 2
        End If
    End Function

    ''' <summary>
    ''' Evaluates 22.906 - 0.0436x + 0.00002264x²; for x = 500 this gives 22.906 - 21.8 + 5.66 =
    ''' 6.766. At x = 1000 the curve gives 1.946, and any input above 1000 returns the constant 1.8.
    ''' </summary>
    Private Function getKLower(ByVal myAnalyteResult As Decimal) As Decimal
        getKLower = 0
        Dim K4 As Decimal = 22.906
        Dim K5 As Decimal = -0.0436
        Dim K6 As Decimal = 0.00002264

        If myAnalyteResult > 1000 Then
            getKLower = 1.8
        Else
            getKLower = +(K4 + K5 * myAnalyteResult) + K6 * myAnalyteResult ^ 2
        End If
    End Function

    Private Sub drawGraphic(ByVal myWorksheet As Excel.Worksheet, ByVal myBitMap As String, ByVal myLeft As Double, ByVal myTop As Double, ByVal myWidth As Double, ByVal myHeight As Double)
        With myWorksheet
            ' LinkToFile is false and SaveWithDocument is true, so the image is embedded in the
            ' workbook, placed and sized in points by the last four arguments.
            .Shapes.AddPicture(myBitMap, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, myLeft, myTop, myWidth, myHeight)
        End With
    End Sub

    ''' <summary>
    ''' Adds one series whose X and Y ranges each run from their start row to start + myXValueCount
    ''' inclusive. With a start of 4 and a count of 10, that is rows 4 to 14, or 11 points.
    ''' mySeriesIndex must be the position the new series takes in the collection.
    ''' </summary>
    Private Sub drawSeries2(ByVal myChart As Excel.Chart,
                                ByVal myWorksheet As Excel.Worksheet,
                                ByVal mySeriesName As String,
                                ByVal mySeriesColour As Integer,
                                ByVal mySeriesIndex As Integer,
                                ByVal myXValueRowStart As Integer,
                                ByVal myXValueCol As Integer,
                                ByVal myXValueCount As Integer,
                                ByVal myYValueRowStart As Integer,
                                ByVal myYValueCol As Integer,
                                ByVal drawTrendline As Boolean,
                                Optional ByVal myTrendLineType As Excel.XlTrendlineType = Nothing)

        With myChart
            .SeriesCollection.newseries()

            Dim mySeries As Excel.Series = .SeriesCollection(mySeriesIndex)
            With mySeries
                .Name = mySeriesName

                ' The ToLower comparison makes any casing of "act" count as the actual-data
                ' series.
                If mySeriesName.ToLower = "act" Then
                    .MarkerSize = 7
                    .MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleTriangle
                End If
                .XValues = myWorksheet.Range(myWorksheet.Cells(myXValueRowStart, myXValueCol), myWorksheet.Cells(myXValueRowStart + myXValueCount, myXValueCol))
                .Values = myWorksheet.Range(myWorksheet.Cells(myYValueRowStart, myYValueCol), myWorksheet.Cells(myYValueRowStart + myXValueCount, myYValueCol))
            End With

            If drawTrendline = True Then
                Dim myTrendlines As Excel.Trendlines
                Dim myTrendline As Excel.Trendline
                myTrendlines = .SeriesCollection(mySeriesIndex).Trendlines(Type.Missing)
                ' The positional arguments set order 2, which applies to polynomial trendlines,
                ' and turn the equation and R² display on. The block below then switches both off
                ' again.
                myTrendline = myTrendlines.Add(myTrendLineType, 2, Type.Missing, Type.Missing, Type.Missing, Type.Missing, True, True, Type.Missing)
                myTrendline.Select()

                With myTrendline
                    If mySeriesName.ToLower = "act" Then
                        .Type = Excel.XlTrendlineType.xlLinear
                    End If

                    .DisplayEquation = False
                    .DisplayRSquared = False
                    .NameIsAuto = True

                    .Border.ColorIndex = mySeriesColour
                    .Border.Weight = Excel.XlBorderWeight.xlMedium

                End With
            End If

            With .SeriesCollection(mySeriesIndex)
                If drawTrendline = True Then
                    ' Hiding the connecting line when a trendline exists leaves only the markers
                    ' and the trendline.
                    .format.line.visible = False
                End If

                If mySeriesName.ToLower = "act" Then
                Else
                    ' Every series except "act" has its fill hidden.
                    .format.fill.visible = False
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' Always adds a trendline. For "act", myCollectionIndex carries the row count and the series
    ''' index is forced to 2, so the actual data must be the second series added. For other series,
    ''' X comes from myTrendLineColStart and Y from the column myCollectionIndex to its right. For
    ''' example, index 3 with column 20 reads Y from column 23, over exactly myRowCount rows.
    ''' </summary>
    Private Sub drawSeries(ByVal myChart As Excel.Chart, ByVal myWorksheet As Excel.Worksheet, ByVal mySeriesName As String, ByVal mySeriesColour As Integer, ByVal myCollectionIndex As Integer, ByVal myTrendLineRowStart As Integer, ByVal myTrendLineColStart As Integer, ByVal myPlotRowStart As Integer, ByVal myRowCount As Integer, ByVal PlotXCol As Integer, ByVal PlotYCol As Integer, ByVal myTrendLineType As Excel.XlTrendlineType)
        With myChart

            .SeriesCollection.newseries()
            Dim seriesCount As Integer = 0

            'if drawing actual data
            If mySeriesName.ToLower = "act" Then
                'get the count of rows required for the data from the collection index
                seriesCount = myCollectionIndex
                ' The count is saved before the index is overwritten, because both the ranges and
                ' the series lookup below depend on these values.
                myCollectionIndex = 2
            End If

            Dim mySeries As Excel.Series = .SeriesCollection(myCollectionIndex)
            Dim myTrendlines As Excel.Trendlines
            Dim myTrendline As Excel.Trendline

            With mySeries
                .Name = mySeriesName

                If mySeriesName.ToLower = "act" Then
                    ' Actual data spans seriesCount + 1 rows from myPlotRowStart, while the other
                    ' series below span exactly myRowCount rows.
                    .XValues = myWorksheet.Range(myWorksheet.Cells(myPlotRowStart, PlotXCol), myWorksheet.Cells(myPlotRowStart + seriesCount, PlotXCol))
                    .Values = myWorksheet.Range(myWorksheet.Cells(myPlotRowStart, PlotYCol), myWorksheet.Cells(myPlotRowStart + seriesCount, PlotYCol))
                    .MarkerSize = 7
                    .MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleTriangle
                Else
                    .XValues = myWorksheet.Range(myWorksheet.Cells(myTrendLineRowStart, myTrendLineColStart), myWorksheet.Cells(myTrendLineRowStart + myRowCount - 1, myTrendLineColStart))
                    .Values = myWorksheet.Range(myWorksheet.Cells(myTrendLineRowStart, myTrendLineColStart + myCollectionIndex), myWorksheet.Cells(myTrendLineRowStart + myRowCount - 1, myTrendLineColStart + myCollectionIndex))
                End If
            End With

            myTrendlines = .SeriesCollection(myCollectionIndex).Trendlines(Type.Missing)
            myTrendline = myTrendlines.Add(myTrendLineType, 2, Type.Missing, Type.Missing, Type.Missing, Type.Missing, True, True, Type.Missing)
            myTrendline.Select()

            With myTrendline
                If mySeriesName.ToLower = "act" Then
                    .Type = Excel.XlTrendlineType.xlLinear
                End If

                .DisplayEquation = False
                .DisplayRSquared = False
                .NameIsAuto = True

                .Border.ColorIndex = mySeriesColour
                .Border.Weight = Excel.XlBorderWeight.xlMedium

            End With

            With .SeriesCollection(myCollectionIndex)
                ' The series line is hidden for every series here, since every series in this
                ' routine gets a trendline.
                .format.line.visible = False
                If mySeriesName.ToLower = "act" Then
                Else
                    .format.fill.visible = False
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' Adds four one-point series, SQ, FF, PF and OpBoll, in that order, at indices _seriesIdx to
    ''' _seriesIdx + 3. Each takes X from (row, _colStart) and Y from (row, _colStart + 1) on
    ''' successive rows starting at _rowStart.
    ''' </summary>
    Private Sub drawStages(ByVal mychart As Excel.Chart,
                            ByVal myworksheet As Excel.Worksheet,
                            ByVal _rowStart As Integer,
                            ByVal _colStart As Integer,
                            ByVal _seriesIdx As Integer)

        Dim __markerName As String = ""
        Dim markerIdx As Integer = 1
        Dim myPictureFile As String = ""
        markerIdx = 1

        With mychart
            ' The test comes after the body, so the loop runs exactly four passes, one per
            ' markerIdx value in the Select Case.
            Do
                Select Case markerIdx
                    Case 1
                        'SQ
                        __markerName = "SQ"
                        ' The file name is appended directly to the value of ApplicationPath().
                        myPictureFile = ApplicationPath() & "SQ.png"
                    Case 2
                        __markerName = "FF"
                        myPictureFile = ApplicationPath() & "FF.png"
                    Case 3
                        __markerName = "PF"
                        myPictureFile = ApplicationPath() & "PkF.png"
                    Case 4
                        'Open Boll
                        __markerName = "OpBoll"
                        myPictureFile = ApplicationPath() & "OpBoll.png"
                End Select

                .SeriesCollection.newseries()

                Dim mySeries As Excel.Series = .SeriesCollection(_seriesIdx)
                With mySeries
                    .Name = __markerName
                    .XValues = myworksheet.Range(myworksheet.Cells(_rowStart, _colStart), myworksheet.Cells(_rowStart, _colStart))
                    .Values = myworksheet.Range(myworksheet.Cells(_rowStart, _colStart + 1), myworksheet.Cells(_rowStart, _colStart + 1))
                    .MarkerStyle = Excel.XlMarkerStyle.xlMarkerStylePicture

                    ' A picture that fails to load is ignored, so that series keeps the picture
                    ' marker style without its image and the remaining stages are still drawn.
                    Try
                        .Fill.UserPicture(myPictureFile)
                        .MarkerForegroundColorIndex = Excel.XlColorIndex.xlColorIndexNone
                    Catch ex As Exception
                        'just in case there's a picture has been moved.
                    End Try

                End With

                ' These parameters are ByVal, so advancing them here leaves the caller's values
                ' unchanged.
                _seriesIdx = _seriesIdx + 1
                _rowStart = _rowStart + 1
                markerIdx = markerIdx + 1


            Loop While markerIdx <= 4
        End With
    End Sub

    ''' <summary>
    ''' Uses the fixed series index 5, so four series must already exist before this call. X comes
    ''' from PLOT_INCROPN_COL_START and Y from column 16, over rows 4 to 4 + m_InCropNDataCount
    ''' inclusive.
    ''' </summary>
    Private Sub drawInCropN(ByVal mychart As Excel.Chart,
                                ByVal myworksheet As Excel.Worksheet,
                                ByVal mySeriesName As String,
                                ByVal mySeriesColour As Integer)

        With mychart
            .SeriesCollection.newseries()
            Dim _idx As Integer = 5

            Dim mySeries As Excel.Series = .SeriesCollection(_idx)
            With mySeries

                'set the series data for each series
                .Name = mySeriesName

                .XValues = myworksheet.Range(myworksheet.Cells(4, PLOT_INCROPN_COL_START), _
                            myworksheet.Cells(4 + m_InCropNDataCount, PLOT_INCROPN_COL_START))

                .Values = myworksheet.Range(myworksheet.Cells(4, 16), _
                            myworksheet.Cells(4 + m_InCropNDataCount, 16))

                .MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleTriangle

                'show the labels
                .HasDataLabels = True

                'set the y axis to second axis
                .AxisGroup = Excel.XlAxisGroup.xlSecondary

            End With

        End With
    End Sub
End Class
