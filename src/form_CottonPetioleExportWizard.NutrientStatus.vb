' Classifies cotton petiole nutrient results against day-degree curves, writes lab-test rows into
' a C1 sheet, and builds Excel Interop charts and worksheet ranges from the in-crop N grid.
' Nitrate is placed in bands built from quadratic day-degree coefficients, phosphorus is judged by
' its change between two tests and against a falling linear critical line, and potassium is judged
' against bounds from getKUpper and getKLower. getColour turns the status strings returned here
' into chart colours, and drawNSeries draws each band as a hidden series that shows only its
' trendline. The two populate methods copy grdInCropN rows until the first blank day degree, one
' as a table and one as plot data that m_InCropNDataCount counts.
Imports SoilMate.Data
Imports SoilMate.Linq
Imports C1.Win.C1FlexGrid
Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-test record: the constructor sets only the ID and day degrees, so the phosphorus values
    ''' and status strings stay Nothing until assigned.
    ''' </summary>
    Private Class LabTestDayDegree
        Public LabTestID As Integer
        Public DayDegrees As Decimal
        Public P_DD_Decline As Decimal?
        Public P_Critical As Decimal?
        Public P_Status As String
        Public P_Comment As String
        Public N_Status As String
        Public K_Status As String

        Public Sub New(ByVal myLabTestID As Integer, ByVal myDayDegrees As Decimal)
            LabTestID = myLabTestID
            DayDegrees = myDayDegrees
        End Sub

    End Class

    ''' <summary>
    ''' Pairs a normal image index with a selected image index.
    ''' </summary>
    Private Class ExplorerIcon
        Public ImageIndex As Integer
        Public SelectedImageIndex As Integer
    End Class


    ''' <summary>
    ''' Configures the series at myCollectionIndex and gives it a trendline coloured with
    ''' mySeriesColour. The series line is then hidden, and so is the fill for every series but
    ''' nitrate, so band series show only their smoothed curve. Band series take X from column 2,
    ''' rows 6 to ANALYTE_ROW_START, and Y from column 2 + index.
    ''' </summary>
    Private Sub drawNSeries(ByVal myChart As Microsoft.Office.Interop.Excel.Chart, ByVal myWorksheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal mySeriesName As String, ByVal mySeriesColour As Integer, ByVal myCollectionIndex As Integer)
        With myChart
            ' The new series is appended before the index lookup, so the index below picks an
            ' existing series by position and not necessarily the new one.
            .SeriesCollection().newseries()
            Dim myOrigIndex As Integer = 0
            If mySeriesName.ToLower = "petiole nitrate-n" Then
                myOrigIndex = myCollectionIndex
                ' For nitrate the caller's index becomes a point count and the series is always
                ' number 4. With myCollectionIndex 5, the rows run from 4 to 9, which gives six
                ' points.
                myCollectionIndex = 4
            End If
            With .SeriesCollection(myCollectionIndex)
                .Name = mySeriesName
                If mySeriesName.ToLower = "petiole nitrate-n" Then
                    .XValues = myWorksheet.Range(myWorksheet.Cells(4, 8), myWorksheet.Cells(4 + myOrigIndex, 8))
                    .Values = myWorksheet.Range(myWorksheet.Cells(4, 9), myWorksheet.Cells(4 + myOrigIndex, 9))
                    .MarkerSize = 7
                    .MarkerStyle = Microsoft.Office.Interop.Excel.XlMarkerStyle.xlMarkerStyleCircle
                    .ChartType = Microsoft.Office.Interop.Excel.XlChartType.xlXYScatterSmooth
                Else
                    If mySeriesName.ToLower = "deficient" Then
                        ' The deficient band takes its X values from only three rows, 6 to 8.
                        .XValues = myWorksheet.Range(myWorksheet.Cells(6, 2), myWorksheet.Cells(8, 2))
                    Else
                        .XValues = myWorksheet.Range(myWorksheet.Cells(6, 2), myWorksheet.Cells(ANALYTE_ROW_START, 2))
                    End If
                    .Values = myWorksheet.Range(myWorksheet.Cells(6, 2 + myCollectionIndex), myWorksheet.Cells(ANALYTE_ROW_START, 2 + myCollectionIndex))
                    .MarkerStyle = Microsoft.Office.Interop.Excel.XlMarkerStyle.xlMarkerStyleNone
                End If

            End With
            'setting the line
            With CType(.SeriesCollection(myCollectionIndex).Trendlines(System.Type.Missing), Microsoft.Office.Interop.Excel.Trendlines)
                ' The trendline is added as a second-order polynomial with equation and R² shown,
                ' then switched to linear for nitrate, and both labels are turned off below.
                Dim myTrendline As Microsoft.Office.Interop.Excel.Trendline = .Add( _
                    Type:=Microsoft.Office.Interop.Excel.XlTrendlineType.xlPolynomial, _
                    Order:=2, _
                    Intercept:=System.Type.Missing, _
                    DisplayEquation:=True, _
                    DisplayRSquared:=True, _
                    Name:=System.Type.Missing)
                myTrendline.Select()
                With myTrendline
                    If mySeriesName.ToLower = "petiole nitrate-n" Then
                        .Type = Microsoft.Office.Interop.Excel.XlTrendlineType.xlLinear
                    End If
                    .DisplayEquation = False
                    .DisplayRSquared = False
                    .NameIsAuto = True
                    .Border.ColorIndex = mySeriesColour
                    .Border.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium
                End With
            End With

            'hide the line
            .SeriesCollection(myCollectionIndex).format.line.visible = False
            'hide the fill
            If mySeriesName.ToLower = "petiole nitrate-n" Then
                'do not hide fill for petiole nitrate-n
            Else
                .SeriesCollection(myCollectionIndex).format.fill.visible = False
            End If

        End With
    End Sub

    ''' <summary>
    ''' Matching ignores case because of ToUpper, so myStatus must not be Nothing. SATISFACTORY and
    ''' ADEQUATE share one colour, and any other text gets COLOR_DEFAULT.
    ''' </summary>
    Private Function getColour(ByVal myStatus As String) As Integer
        Dim myReturnColour As Integer = 0
        Select Case myStatus.ToUpper
            Case "DEFICIENT"
                myReturnColour = COLOR_DEFICIENT
            Case "WARNING"
                myReturnColour = COLOR_WARNING
            Case "SATISFACTORY", "ADEQUATE"
                myReturnColour = COLOR_SATISFACTORY 'green
            Case "EXCESSIVE"
                myReturnColour = COLOR_EXCESSIVE 'red
            Case Else
                myReturnColour = COLOR_DEFAULT
        End Select
        Return myReturnColour
    End Function

    ''' <summary>
    ''' Column positions subtract CInt(_outputmode) from a base, so a mode worth 1 moves the sample
    ''' bag ref from column 4 to 3. Farm and organisation stay in columns 2 and 1 whatever the mode.
    ''' _row and the cached entities are passed ByVal, so the increment and reassignments stay local
    ''' to this call.
    ''' </summary>
    Private Sub WriteExcelRow(ByVal _labTestAnalyte As Linq.LabTestAnalyte, ByVal _row As Integer, ByVal _outputmode As OutputModes, ByVal _c1Sheet As C1.C1Excel.XLSheet, _
                              ByVal _paddock As Linq.Paddock, ByVal _farm As Linq.Farm, ByVal _organisation As Linq.Organisation)

        Dim lt As Linq.LabTest = Nothing
        ' lt starts as Nothing, so this block runs on every call: the row advances by one and lt
        ' is loaded from the analyte.
        If lt Is Nothing OrElse lt.LabTestID <> _labTestAnalyte.LabTestID Then
            _row += 1 ' output an extra row next to the previous LabTest
            lt = _labTestAnalyte.LabTest
            _c1Sheet(_row, 4 - CInt(_outputmode)).Value = lt.SampleBagRef
            _c1Sheet(_row, 5 - CInt(_outputmode)).Value = lt.Barcode

            ' The names are nested. Paddock is written when it differs from the one passed in,
            ' farm only then and when it also differs, and organisation likewise below farm.
            If _paddock Is Nothing OrElse _paddock.PaddockID <> lt.PaddockSection.ManagementZone.PaddockID Then
                _paddock = lt.PaddockSection.ManagementZone.Paddock
                _c1Sheet(_row, 3 - CInt(_outputmode)).Value = _paddock.PaddockName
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

        _c1Sheet(_row, 6 - CInt(_outputmode)).Value = lt.PaddockSection.ManagementZone.SeasonYear.GrowingYear
        _c1Sheet(_row, 7 - CInt(_outputmode)).Value = lt.PaddockSection.ManagementZone.SeasonYear.Ref_Season.Description

        ' Depth is written as "from - to" with a missing side left blank: From 0 and To Nothing
        ' gives "0 - ". It stays empty when neither side is set. Any prelogged record with no
        ' PaddockSectionID takes precedence, and the soil record is used only when there are no
        ' prelogged rows.
        Dim myDepth As String = ""
        If lt.LabTestPreloggeds.Count > 0 Then
            Dim myLabTestPreloggeds = lt.LabTestPreloggeds.Where(Function(LabTestPrelogged) LabTestPrelogged.PaddockSectionID Is Nothing).FirstOrDefault
            If (Not myLabTestPreloggeds Is Nothing) AndAlso (myLabTestPreloggeds.SampleDepthFrom IsNot Nothing Or myLabTestPreloggeds.SampleDepthTo IsNot Nothing) Then
                If myLabTestPreloggeds.SampleDepthFrom IsNot Nothing Then
                    myDepth = myDepth & myLabTestPreloggeds.SampleDepthFrom.Value
                End If
                myDepth = myDepth & " - "
                If myLabTestPreloggeds.SampleDepthTo IsNot Nothing Then
                    myDepth = myDepth & myLabTestPreloggeds.SampleDepthTo.Value
                End If
            End If
        Else
            If lt.LabTestRALTEVIASoil IsNot Nothing AndAlso (lt.LabTestRALTEVIASoil.SampleDepthFrom IsNot Nothing Or lt.LabTestRALTEVIASoil.SampleDepthTo IsNot Nothing) Then
                If lt.LabTestRALTEVIASoil.SampleDepthFrom IsNot Nothing Then
                    myDepth = myDepth & lt.LabTestRALTEVIASoil.SampleDepthFrom.Value
                End If
                myDepth = myDepth & " - "
                If lt.LabTestRALTEVIASoil.SampleDepthTo IsNot Nothing Then
                    myDepth = myDepth & lt.LabTestRALTEVIASoil.SampleDepthTo.Value
                End If
            End If
        End If

        _c1Sheet(_row, 9 - CInt(_outputmode)).Value = myDepth

        ' The analyte's position in m_analyteIDCollection sets its column, so the third analyte
        ' lands at ANALYTE_ROW_START + 2 minus the mode.
        Dim myColumn As Integer = m_analyteIDCollection.IndexOf(_labTestAnalyte.AnalyteID) + ANALYTE_ROW_START - CInt(_outputmode)
        ' Descriptive analytes write their text, and every other type writes the numeric result.
        Select Case CType(_labTestAnalyte.Ref_Analyte.AnalyteTypeID, AnalyteTypes)
            Case AnalyteTypes.Descriptive
                _c1Sheet(_row, myColumn).Value = _labTestAnalyte.ResultText
            Case Else
                _c1Sheet(_row, myColumn).Value = _labTestAnalyte.ResultValue
        End Select

    End Sub

    ''' <summary>
    ''' Nitrate band coefficients, used below as a + bx·DD + cx2·DD²; the deficient limit is a flat
    ''' constant.
    ''' </summary>
    Private Const a_EXCESS As Decimal = 40328
    Private Const a_UPPEROPT As Decimal = 33230
    Private Const a_LOWEROPT As Decimal = 24208
    Private Const a_Deficient As Decimal = 4000

    Private Const bx_EXCESS As Decimal = -27.199D
    Private Const bx_UPPEROPT As Decimal = -25.993D
    Private Const bx_LOWEROPT As Decimal = -18.762D
    Private Const bx_Deficient As Decimal = 0

    Private Const cx2_EXCESS As Decimal = 0.0053D
    Private Const cx2_UPPEROPT As Decimal = 0.0052D
    Private Const cx2_LOWEROPT As Decimal = 0.0037D
    Private Const cx2_Deficient As Decimal = 0

    Private Function getNitrateStatus(ByVal myDayDegrees As Decimal, ByVal myAnalyteResult As Decimal) As String
        Dim myReturnString As String = ""

        Dim myExcess As Decimal = 0
        Dim myUpperOpt As Decimal = 0
        Dim myLowerOpt As Decimal = 0
        Dim myDeficient As Decimal = 0

        ' ^ yields Double, so each band is computed in Double and converted to Decimal on
        ' assignment. At DD 1000 the excess band is 40328 − 27199 + 5300 = 18429, upper 33230 −
        ' 25993 + 5200 = 12437, and lower 24208 − 18762 + 3700 = 9146.
        myExcess = a_EXCESS + (bx_EXCESS * myDayDegrees) + (cx2_EXCESS * myDayDegrees ^ 2)
        myUpperOpt = a_UPPEROPT + (bx_UPPEROPT * myDayDegrees) + (cx2_UPPEROPT * myDayDegrees ^ 2)
        myLowerOpt = a_LOWEROPT + (bx_LOWEROPT * myDayDegrees) + (cx2_LOWEROPT * myDayDegrees ^ 2)
        myDeficient = a_Deficient

        ' Checks run in this order with these edges: a value equal to lower gives WARNING, equal
        ' to upper gives SATISFACTORY, equal to excess gives ADEQUATE, and anything left gives
        ' EXCESSIVE. At DD 1000 a result of 10000 is SATISFACTORY.
        If myAnalyteResult < myDeficient Then
            myReturnString = "DEFICIENT"
        ElseIf (myAnalyteResult <= myLowerOpt) And (myAnalyteResult >= myDeficient) Then
            myReturnString = "WARNING"
        ElseIf (myAnalyteResult <= myUpperOpt) And (myAnalyteResult > myLowerOpt) Then
            myReturnString = "SATISFACTORY"
        ElseIf (myAnalyteResult <= myExcess) And (myAnalyteResult > myUpperOpt) Then
            myReturnString = "ADEQUATE"
        Else
            myReturnString = "EXCESSIVE"
        End If

        Return myReturnString
    End Function

    ''' <summary>
    ''' Returns the direction of change, or the message when returnString is 2. The message is empty
    ''' unless the drop is at least 10%. myPreviousAnalyteResult must be non-zero, because Decimal
    ''' division by zero throws.
    ''' </summary>
    Private Function getPhosphorusStatus(ByVal myDayDegrees As Decimal, ByVal myAnalyteResult As Decimal, ByVal myPreviousAnalyteResult As Decimal, ByVal returnString As Integer) As String

        Dim myReturnString As String = ""
        Dim mySuccessString As String = ""
        Dim myAnalyteDelta As Decimal = 0

        ' Percentage decline: 0.30 to 0.25 gives 16.67, which yields DECREASING plus the message.
        ' Any increase gives a negative delta and no message.
        myAnalyteDelta = ((myPreviousAnalyteResult - myAnalyteResult) / myPreviousAnalyteResult) * 100

        If myAnalyteResult < myPreviousAnalyteResult Then
            myReturnString = "DECREASING"
        ElseIf myAnalyteResult > myPreviousAnalyteResult Then
            myReturnString = "INCREASING"
        Else
            myReturnString = "ADEQUATE"
        End If

        If Not (myAnalyteDelta < 10) Then
            mySuccessString = "Moisture stress may be affecting nitrogen availability if NO3-N also decreasing."
        End If

        If returnString = 2 Then
            myReturnString = mySuccessString
        End If

        Return myReturnString
    End Function

    ''' <summary>
    ''' The same percentage decline as getPhosphorusStatus, returned as a number: 0.30 to 0.25 gives
    ''' 16.666…; a previous result of zero throws.
    ''' </summary>
    Private Function getPhosphorusStatusValue(ByVal myDayDegrees As Decimal, ByVal myAnalyteResult As Decimal, ByVal myPreviousAnalyteResult As Decimal) As Decimal

        Dim myReturnValue As Decimal = 0

        myReturnValue = ((myPreviousAnalyteResult - myAnalyteResult) / myPreviousAnalyteResult) * 100

        Return myReturnValue
    End Function

    ''' <summary>
    ''' Change per 100 day degrees: 0.30 at 800 and 0.25 at 1000 give −0.05 / 2 = −0.025. Equal day
    ''' degrees return 0 instead of dividing by zero.
    ''' </summary>
    Private Function getPhosphorusCritPValue(ByVal myPreviousDayDegrees As Decimal, ByVal myDayDegrees As Decimal, ByVal myAnalyteResult As Decimal, ByVal myPreviousAnalyteResult As Decimal) As Decimal
        Dim myReturnVale As Decimal = 0

        If myDayDegrees - myPreviousDayDegrees <> 0 Then
            myReturnVale = (myAnalyteResult - myPreviousAnalyteResult) / ((myDayDegrees - myPreviousDayDegrees) / 100)
        End If

        Return myReturnVale
    End Function

    ''' <summary>
    ''' Critical phosphorus line P_a + P_BX·DD, falling 0.005 per 100 day degrees.
    ''' </summary>
    Private Const P_BX As Decimal = -0.00005D
    Private Const P_a As Decimal = 0.175D

    ''' <summary>
    ''' At DD 1000 the line is 0.175 − 0.05 = 0.125, so 0.13 is SATISFACTORY. The comparison is
    ''' strict, so a value exactly on the line is LOW.
    ''' </summary>
    Private Function getPhosphorusCritPStatus(ByVal myAnalyteResult As Decimal, ByVal myDayDegrees As Decimal) As String

        Dim myReturnString As String = ""

        If myAnalyteResult > (P_a + (P_BX * myDayDegrees)) Then
            myReturnString = "SATISFACTORY"
        Else
            myReturnString = "LOW"
        End If

        Return myReturnString
    End Function

    ''' <summary>
    ''' Both bounds are inclusive for SATISFACTORY. Below the lower bound gives LOW, and anything
    ''' else, including above the upper bound, gives EXCESSIVE.
    ''' </summary>
    Private Function getPotassiumStatus(ByVal myDayDegrees As Decimal, ByVal myAnalyteResult As Decimal) As String
        Dim myReturnString As String = ""

        Dim myUpper As Decimal = 0
        Dim myLower As Decimal = 0

        myUpper = getKUpper(myDayDegrees)
        myLower = getKLower(myDayDegrees)


        If myAnalyteResult < myLower Then
            myReturnString = "LOW"
        ElseIf (myAnalyteResult <= myUpper) And (myAnalyteResult >= myLower) Then
            myReturnString = "SATISFACTORY"
        Else
            myReturnString = "EXCESSIVE"
        End If

        Return myReturnString
    End Function

    ''' <summary>
    ''' Named in the same a/bx/cx2 pattern as the nitrate coefficients, for the upper and lower
    ''' potassium limits.
    ''' </summary>
    Private Const a_K_UPPER As Decimal = 17.15D
    Private Const a_K_LOWER As Decimal = 22.906D
    Private Const bx_K_UPPER As Decimal = -0.0254D
    Private Const bx_K_LOWER As Decimal = -0.0436D
    Private Const cx2_K_UPPER As Decimal = 0.00001195D
    Private Const cx2_K_LOWER As Decimal = 0.00002264D

    Private Sub disableChartOption()

    End Sub


    ''' <summary>
    ''' Reads nRowFrom to nRowTo inclusive and returns False at the first cell whose Value is not
    ''' Nothing, so a cell holding an empty string counts as filled. A non-positive column or start
    ''' row, or a reversed range, returns True without reading anything.
    ''' </summary>
    Private Function isExcelColumnEmpty(ByRef oWorksheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal nColumn As Integer, ByVal nRowFrom As Integer, ByVal nRowTo As Integer) As Boolean
        If nColumn > 0 And nRowTo >= nRowFrom And nRowFrom > 0 Then
            For i As Integer = nRowFrom To nRowTo
                With oWorksheet.Cells(i, nColumn)
                    If .Value IsNot Nothing Then
                        Return False
                    End If
                End With
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' The header goes in row 18 and the data starts in row 19, in column 9 and column
    ''' ANALYTE_ROW_START. Copying starts at the first non-fixed grid row and stops at the first row
    ''' whose dayDegree is Nothing or blank, so later rows are never copied.
    ''' </summary>
    Private Sub populateInCropN(ByVal myWorksheet As Microsoft.Office.Interop.Excel.Worksheet)
        Dim myCounter As Integer = 18
        Dim i As Integer = 1
        i = grdInCropN.Rows.Fixed

        With myWorksheet
            .Cells(myCounter, 9) = "Day Degree"
            .Cells(myCounter, ANALYTE_ROW_START) = "InCropN kg/ha"
            .Range(.Cells(myCounter, 9), .Cells(myCounter, ANALYTE_ROW_START)).Font.Size = 9
            .Range(.Cells(myCounter, 9), .Cells(myCounter, ANALYTE_ROW_START)).Font.Bold = True
        End With

        myCounter += 1
        While i < grdInCropN.Rows.Count
            If grdInCropN.Rows(i).Item("dayDegree") IsNot Nothing Then
                If grdInCropN.Rows(i).Item("dayDegree").ToString <> "" Then
                    With myWorksheet
                        .Cells(myCounter, 9) = grdInCropN.Rows(i).Item("dayDegree")
                        .Cells(myCounter, ANALYTE_ROW_START) = grdInCropN.Rows(i).Item("inCropN")
                        .Range(.Cells(myCounter, 9), .Cells(myCounter, ANALYTE_ROW_START)).Font.Size = 9
                    End With
                    myCounter += 1
                    i += 1
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End While
    End Sub
    ''' <summary>
    ''' Writes from row 4 in PLOT_INCROPN_COL_START and the next column. The day degree is written
    ''' for each copied row, but inCropN only when IsNumeric passes. Each copied row adds one to
    ''' m_InCropNDataCount, which this method does not reset.
    ''' </summary>
    Private Sub populateInCropNPlotData(ByVal myWorksheet As Microsoft.Office.Interop.Excel.Worksheet)

        Dim myCounter As Integer = 4

        Dim i As Integer = 1
        i = grdInCropN.Rows.Fixed

        While i < grdInCropN.Rows.Count

            If grdInCropN.Rows(i).Item("dayDegree") IsNot Nothing Then
                If grdInCropN.Rows(i).Item("dayDegree").ToString <> "" Then
                    myWorksheet.Cells(myCounter, PLOT_INCROPN_COL_START) = grdInCropN.Rows(i).Item("dayDegree")
                    If IsNumeric(grdInCropN.Rows(i).Item("inCropN")) Then
                        myWorksheet.Cells(myCounter, PLOT_INCROPN_COL_START + 1) = CDec(grdInCropN.Rows(i).Item("inCropN"))
                    End If
                    m_InCropNDataCount += 1
                    myCounter += 1
                    i += 1
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        End While
    End Sub

    ''' <summary>
    ''' C1FlexGrid's Rows.Count includes fixed rows, so with one fixed row this leaves six entry
    ''' rows and drops any rows past the seventh.
    ''' </summary>
    Private Sub wpage_SelectGrowingSeasons_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectGrowingSeasons.NextButtonClick

        grdInCropN.Rows.Count = 7
    End Sub


End Class
