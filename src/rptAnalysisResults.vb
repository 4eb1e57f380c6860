' Builds an ActiveReports grid of soil analysis results, with one column per lab test evaluation
' in the recommendation and one detail row per caption: paddock details, sample details, then one
' row per analyte. The constructor fixes the column count. DataInitialize registers the bound
' fields, and ReportStart sizes the columns, adds one text box per column and fills the row
' collection. FetchData then hands rows out one at a time, and Detail_Format and
' Detail_BeforePrint style the row that FetchData last stored in m_reportRow. That shared field
' ties the data events to the format events, so the formatting always applies to the row just
' fetched.
Option Explicit On

Public Class rptAnalysisResults

    Private m_localRecommendation As Recommendation.localRecommendation
    ''' <summary>
    ''' Number of evaluation columns, fixed at construction; it drives field names, column width and
    ''' the number of cells read from each row.
    ''' </summary>
    Private m_labTestCt As Integer
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_isShortReport As Boolean
    Private m_printWidth As Single = 0

    ''' <summary>
    ''' Column i is bound to the field "LabTest" &amp; i, and its text box is named "txt" &amp; that
    ''' name, which is how Detail_Format finds it again.
    ''' </summary>
    Private Const m_fieldName As String = "LabTest"
    ''' <summary>
    ''' Set in ReportStart before any columns are created, because AddField reads it for every new
    ''' text box width.
    ''' </summary>
    Private m_controlWidth As Double = 0

    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' Current row, written by FetchData and read by Detail_Format for shading and bold, so both
    ''' events act on the same row.
    ''' </summary>
    Private m_reportRow As ReportRow = Nothing
    Private m_dataUtil As New Data.DataUtil

    Sub New(ByVal localRecommendation As Recommendation.localRecommendation, _
        ByVal reportParameters As Recommendation.ReportParameters, _
        ByVal IsShortReport As Boolean, _
        ByVal PrintWidth As Single)

        m_localRecommendation = localRecommendation
        ' The collection is sized from this same count so every row has one cell per column.
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count
        m_reportRowCollection = New ReportRowCollection(m_labTestCt)
        m_reportParameters = reportParameters
        m_isShortReport = IsShortReport
        m_printWidth = PrintWidth
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here: the column width must exist before the text boxes are added, and rows
    ''' must be built and initRow called before the first FetchData asks for nextRow.
    ''' </summary>
    Private Sub rptAnalysisResults_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Dim lWidth As Double = 0.02083333395421505
        txtLabTestTitle.Left = 0.020833334!
        txtAnalyteDesc.Left = 0.020833334!
        txtAnalyteDesc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        txtAnalyteDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        txtAnalyteDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.ExtraThickSolid

        ' Applies the width passed to the constructor to the report's own PrintWidth before it is
        ' used to divide the space.
        PrintWidth = m_printWidth
        lWidth = txtAnalyteDesc.Left + txtAnalyteDesc.Width

        ' Remaining width is split evenly, less a small gap. For example, PrintWidth 7.5 with the
        ' caption box ending at 1.520833 and 4 lab tests gives (7.5 - 1.520833) / 4 - 0.020833 =
        ' 1.473958.
        m_controlWidth = (PrintWidth - lWidth) / m_labTestCt - 0.02083333395421505
        ' The first result column starts slightly to the right of the caption box.
        lWidth = lWidth + 0.013888888992369175

        'Update report labtest header 
        SetUpHeaderAndDetailFields(m_controlWidth, lWidth)
        SetupDataCollection()
        m_reportRowCollection.initRow()

    End Sub

    ''' <summary>
    ''' Field names registered here must match the DataField values set in AddField and the names
    ''' written in FetchData.
    ''' </summary>
    Private Sub rptAnalysisResults_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        Dim i As Integer = 0

        Fields.Add("AnalyteDesc")
        For i = 0 To m_labTestCt - 1
            Fields.Add(m_fieldName & i)
        Next

    End Sub


    ''' <summary>
    ''' Each call advances one row. When nextRow returns Nothing, EOF ends the detail section, so
    ''' the number of detail bands equals the number of rows added in SetupDataCollection.
    ''' </summary>
    Private Sub rptAnalysisResults_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        Dim i As Integer = 0
        m_reportRow = m_reportRowCollection.nextRow()

        If m_reportRow Is Nothing Then
            eArgs.EOF = True
            Exit Sub
        Else
            eArgs.EOF = False
        End If


        ' The caption fills the left column, and cell i fills the field of evaluation column i.
        Fields("AnalyteDesc").Value = m_reportRow.rowCaption

        For i = 0 To m_labTestCt - 1
            Fields(m_fieldName & i).Value = m_reportRow.rowCells(i).cellValue
        Next i

    End Sub

    ''' <summary>
    ''' Runs per detail band using the row FetchData just stored. A cell with cellBGWhite stays
    ''' transparent and any other cell turns light gray.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        Dim i As Integer = 0
        Dim oField As DataDynamics.ActiveReports.TextBox

        'Update report detail columns with labtests
        For i = 0 To m_labTestCt - 1

            oField = CType(Detail.Controls("txtLabTest" & i), DataDynamics.ActiveReports.TextBox)
            If m_reportRow.rowCells(i).cellBGWhite Then
                oField.BackColor = System.Drawing.Color.Transparent
            Else
                oField.BackColor = System.Drawing.Color.LightGray
            End If
        Next

        ' Loops over every detail control, including the caption box, rebuilding each font with
        ' the row's bold or regular style so a bold row does not carry over to the next.
        For Each oField In Detail.Controls
            If m_reportRow.boldRow Then
                oField.Font = New Font(oField.Font, FontStyle.Bold)
            Else
                oField.Font = New Font(oField.Font, FontStyle.Regular)
            End If
        Next


    End Sub


    ''' <summary>
    ''' After CanGrow has expanded the tallest box, every box is set to the section height so
    ''' borders line up across the row.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint

        For Each oField As DataDynamics.ActiveReports.TextBox In Detail.Controls
            oField.Height = Detail.Height
        Next

    End Sub

    ''' <summary>
    ''' Adds one bound text box per evaluation. Each left edge steps by the column width plus a tiny
    ''' gap, e.g. 1.534722 + 1.473958 + 0.000694 = 3.009375 for the second column.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)

        Dim i As Integer = 0
        Dim paddockDesc As String = ""
        Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation

        For i = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.item(i)
            paddockDesc = ""
            ' A missing evaluation gives an empty description instead of failing on
            ' PaddockSection.
            If Not localRecommendationEvaluation Is Nothing Then
                paddockDesc = localRecommendationEvaluation.PaddockSection.PaddockSectionName
            End If
            AddField(m_fieldName & i, _
                    paddockDesc, _
                    _pLeft)

            _pLeft = _pLeft + _pWidth + 0.0006944444612599909
        Next i

    End Sub


    ''' <summary>
    ''' Creates one result column box bound to sFieldName, copying top, height and font from the
    ''' caption box. MultiLine with CanGrow lets status text added on a new line make the row
    ''' taller.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, _
        ByVal sFieldDscr As String, _
        ByVal _pLeft As Double)

        Dim oField As New DataDynamics.ActiveReports.TextBox

        ' Adding the box to Detail.Controls is what lets Detail_Format and Detail_BeforePrint
        ' reach it.
        Detail.Controls.Add(oField)

        With oField
            .Name = "txt" & sFieldName
            .Text = ""
            .DataField = sFieldName
            .Top = txtAnalyteDesc.Top
            .Left = CType(_pLeft, Single)
            .Height = txtAnalyteDesc.Height
            .Width = CType(m_controlWidth, Single)
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New Font(txtAnalyteDesc.Font, FontStyle.Regular)
            .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        End With

        _pLeft = _pLeft + m_controlWidth

    End Sub

    ''' <summary>
    ''' Rows are added in a fixed order: paddock name, then either the GPS pair or the paddock
    ''' section depending on the licence flag, then sample depth, texture, colour, gravel, and
    ''' finally one row per analyte.
    ''' </summary>
    Private Sub SetupDataCollection()

        Dim i As Integer = 0
        Dim lre As Recommendation.localRecommendationEvaluation
        Dim rowObj As ReportRow

        rowObj = m_reportRowCollection.addRow("Paddock Name", True)
        With rowObj
            .boldRow = True
            For i = 0 To m_labTestCt - 1
                .rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).PaddockName
            Next i
        End With

        ' This test and the one below are exact opposites, so a report holds either the two GPS
        ' rows or the Paddock Section row, never both.
        If Not modMain.g_currentUserLicenceDetail.ShowRALTEVIA Then
            'gps info.
            rowObj = m_reportRowCollection.addRow("GPS Latitude", False)
            With rowObj
                .boldRow = True
                For i = 0 To m_labTestCt - 1
                    ' Appending "" turns a Nothing coordinate into an empty cell.
                    .rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).PaddockSection.LatitudeGPS & ""
                Next
            End With

            rowObj = m_reportRowCollection.addRow("GPS Longitude", False)
            With rowObj
                .boldRow = True
                For i = 0 To m_labTestCt - 1
                    .rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).PaddockSection.LongitudeGPS & ""
                Next
            End With
        End If

        If modMain.g_currentUserLicenceDetail.ShowRALTEVIA Then
            rowObj = m_reportRowCollection.addRow("Paddock Section", True)
            With rowObj
                .boldRow = True
                For i = 0 To m_labTestCt - 1
                    .rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).PaddockSection.PaddockSectionName
                Next
            End With
        End If

        'sample details
        rowObj = m_reportRowCollection.addRow("Sample Depth (cm)", True)
        With rowObj
            .boldRow = True
            For i = 0 To m_labTestCt - 1
                ' Any exception while building the depth text shows "-" for that column instead of
                ' stopping the report.
                Try
                    .rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).ProfileSampledText(m_localRecommendation.localRecommendationEvaluationCollection.Item(i).LabTest.ID, m_localRecommendation.Recommendation.ID)
                Catch ex As Exception
                    .rowCells(i).cellValue = "-"
                End Try
            Next
        End With

        rowObj = m_reportRowCollection.addRow("Soil texture", False)
        With rowObj
            For i = 0 To m_labTestCt - 1
                .rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).SoilTextureText
            Next
        End With

        rowObj = m_reportRowCollection.addRow("Soil colour", False)
        With rowObj
            For i = 0 To m_labTestCt - 1
                .rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).SoilColourText
            Next
        End With


        rowObj = m_reportRowCollection.addRow("Gravel (%)", False)
        With rowObj
            For i = 0 To m_labTestCt - 1
                .rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).SoilGravelPercentText
            Next
        End With

        Dim sCellVal As String = ""

        'Update report detail columns with nutrient data
        Dim oDB_Linq As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        'need to sort the datatable into AnalyteOrderID sequence
        Dim labList As List(Of DataRow) = (From dr As DataRow In m_localRecommendation.dtRecommendationAnalytes).ToList()
        Dim ecAnalytes As List(Of SoilMate.Linq.Ref_Analyte) = oDB_Linq.Ref_Analytes.ToList
        Dim varlist = From x In labList
                          Join y In ecAnalytes _
                              On x.Field(Of Integer)("AnalyteID") Equals y.AnalyteID

        ' Column values come from the recommendation table, while AnalyteOrder comes from the
        ' reference table and sets the row order, with AnalyteID breaking ties.
        Dim lstanalyte = (From a In varlist
                                                       Order By a.y.AnalyteOrder, a.y.AnalyteID
                                                       Select New With {.AnalyteID = a.x.Field(Of Integer)("AnalyteID"), .AnalyteTypeID = a.x.Field(Of Integer)("AnalyteTypeID"), .ReportDecimalPlaces = a.x.Field(Of Integer)("ReportDecimalPlaces"), .Description = a.x.Field(Of String)("Description"), .AnalyteOrder = a.y.AnalyteOrder}).ToList()

        Dim lstAnalyteOrdered = (From analyte In lstanalyte
                                             Order By analyte.AnalyteOrder, analyte.AnalyteID
                                             Select analyte).ToList

        Dim lAnalyte As SoilMate.Recommendation.localRecommendationEvaluationAnalyte

        Dim iAnalyteID As Integer
        Dim analyteTypeID As SoilMate.Data.AnalyteTypes
        Dim analyteLabel As String
        Dim reportDecPlaces As Integer
        Dim numMask As String
        Dim analyteStatusDesc As String = ""
        Dim RALTEVIA_EColabGraph As Integer

        For Each nutrientAnalyteLine In lstAnalyteOrdered

            iAnalyteID = nutrientAnalyteLine.AnalyteID
            analyteTypeID = CType(nutrientAnalyteLine.AnalyteTypeID, Data.AnalyteTypes)
            analyteLabel = nutrientAnalyteLine.Description
            reportDecPlaces = nutrientAnalyteLine.ReportDecimalPlaces

            ' Mask example: ReportDecimalPlaces 2 gives "#,##0.00", so 1234.567 prints as
            ' "1,234.57". A value of zero or less keeps "#,##0".
            numMask = "#,##0"
            analyteStatusDesc = ""
            If reportDecPlaces > 0 Then
                numMask = numMask & "." & StrDup(reportDecPlaces, "0")
            End If

            rowObj = m_reportRowCollection.addRow(analyteLabel, False)
            With rowObj

                For i = 0 To m_labTestCt - 1
                    sCellVal = ""
                    ' Reset for every cell so the graph range of one column never shades the next.
                    RALTEVIA_EColabGraph = 0  'put back to not set

                    lre = m_localRecommendation.localRecommendationEvaluationCollection.Item(i)

                    ' Jumping with an empty sCellVal skips all later checks and leaves the cell
                    ' blank.
                    If lre Is Nothing Then GoTo nextLAB

                    lAnalyte = lre.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(iAnalyteID)

                    ' When viewAnalyteCalc returns False for this evaluation, the value is hidden
                    ' and the cell stays blank.
                    If Not lre.Extra.localRecommendationEvaluationAnalyteCollection.viewAnalyteCalc(iAnalyteID, lre.EvaluationID) Then GoTo nextLAB

                    If Not lAnalyte Is Nothing Then

                        Select Case analyteTypeID
                            Case Data.AnalyteTypes.Calculated
                                ' Calculated results are blank when empty. The value 9999999 shows
                                ' as "-", which is not numeric, so no status is added. Other
                                ' values are formatted with the mask.
                                If lAnalyte.analyteResult & "" <> "" Then
                                    If lAnalyte.analyteResult & "" = 9999999 Then
                                        sCellVal = "-"
                                    Else
                                        sCellVal = Format(lAnalyte.analyteResult, numMask)
                                    End If
                                End If
                                GoTo nextLAB
                            Case Else
                                ' Other analyte types keep their raw result text, and Nothing
                                ' becomes "".
                                sCellVal = lAnalyte.analyteResult & ""

                        End Select

                    End If

nextLAB:
                    ' Only non-empty numeric values are post-processed: a numeric zero such as
                    ' "0.00" is blanked, and a non-zero value may gain status text.
                    If sCellVal <> "" Then
                        If IsNumeric(sCellVal) Then
                            If CType(sCellVal, Double) <> 0 Then

                                'RALTEVIA - 12-06-2014
                                analyteStatusDesc = ""
                                ' When statuses are requested, a nutrient's value is replaced by
                                ' its status text. Other types append the status after " - " in a
                                ' short report or on a new line otherwise. The graph range ID is
                                ' kept for shading.
                                If m_reportParameters.ReportParameter_EvaluationStatuses.Selected Then
                                    If Not lAnalyte Is Nothing Then
                                        analyteStatusDesc = lAnalyte.adjustedAnalyteStatusDesc
                                        RALTEVIA_EColabGraph = lAnalyte.adjustedGraphRangeID
                                        'only overwrite cellvalue if nutrient
                                        If analyteTypeID = Data.AnalyteTypes.Nutrient Then
                                            sCellVal = analyteStatusDesc
                                        Else
                                            If analyteStatusDesc <> "" Then
                                                If m_isShortReport Then
                                                    sCellVal &= " - " & analyteStatusDesc
                                                Else
                                                    sCellVal &= vbCrLf & analyteStatusDesc
                                                End If

                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                'IsNumeric but = 0 
                                sCellVal = ""
                            End If
                        End If
                    End If

                    ' A cell left holding only spaces or a bare line break is stored as empty.
                    If Trim(sCellVal) = "" Or Trim(sCellVal) = vbCrLf Then sCellVal = ""

                    .rowCells(i).cellValue = sCellVal

                    'set background color
                    .rowCells(i).cellBGWhite = (RALTEVIA_EColabGraph = 0 Or RALTEVIA_EColabGraph = 3)

                Next i

            End With

        Next

    End Sub

    ''' <summary>
    ''' Orders DataRows by analyteOrder, then analyteID, then analyte. A negative result puts x
    ''' first, and zero means the rows are equal on all three.
    ''' </summary>
    Public Class ReportLineComparer
        Implements IComparer
        'IComparer.Compare() 
        Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim rowX As DataRow
            Dim rowY As DataRow

            rowX = CType(x, DataRow)
            rowY = CType(y, DataRow)

            Dim iRet As Integer = 0

            'order by AnalyteOrder then by Analyte
            iRet = rowX("analyteOrder") - rowY("analyteOrder")

            If iRet = 0 Then
                iRet = rowX("analyteID") - rowY("analyteID")
            End If

            If iRet = 0 Then
                ' The final tie-breaker compares the analyte values with their own CompareTo.
                iRet = rowX("analyte").CompareTo(rowY("analyte"))
            End If

            Return iRet

        End Function


    End Class
End Class
