' Builds a landscape nutrient-requirement grid: one column per evaluation in the recommendation's
' evaluation collection, and one row per paddock, GPS, area, crop, pasture and season detail, then
' one row per nutrient. The constructor stores the recommendation, parameters and print width.
' ReportStart sizes the columns, adds a bound detail text box for each one and fills a
' ReportRowCollection through SetupDataCollection. DataInitialize declares the matching fields,
' and FetchData then hands over one ReportRow per detail record until the collection returns
' Nothing. Detail_Format reads the row that FetchData fetched last (m_reportRow) to choose bold or
' regular text.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Data
Imports System.Linq
Imports SoilMate.Reports

''' <summary>
''' Each detail record is one prebuilt ReportRow: a caption in NutrientDesc and one cell per column
''' in fields LabTest0, LabTest1 and so on.
''' </summary>
Public Class rptNutrientReq

    ''' <summary>
    ''' Every column, header and cell value is read from this recommendation's evaluation collection
    ''' and nutrient table.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing 'All content is based on this
    ''' <summary>
    ''' Set once in the constructor. The field count, the cell loops and the column-width division
    ''' all use it.
    ''' </summary>
    Private m_labTestCt As Integer 'Holds the column count
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Prefix for the per-column field names. DataInitialize, AddField (as DataField) and FetchData
    ''' all append the column index to it, so the three must stay in step.
    ''' </summary>
    Private Const m_fieldName As String = "LabTest"
    ''' <summary>
    ''' Computed in ReportStart before any column is added, then read by AddField as every column's
    ''' width.
    ''' </summary>
    Private m_controlWidth As Double = 0 'Holds the column width
    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' Written by FetchData for each record and read by Detail_Format for the same record.
    ''' </summary>
    Private m_reportRow As ReportRow = Nothing
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' Supplied by the caller and applied to PrintWidth in ReportStart, which the column-width
    ''' formula depends on.
    ''' </summary>
    Private m_printWidth As Single = 0 'Holds the parent print width (if part of a consolidated print) - 5/11/2007

    ' Modified 5/11/2007 - Added parentPrintWidth
    Public Sub New( _
        ByVal localRecommendation As Recommendation.localRecommendation, _
        ByVal reportParameters As Recommendation.ReportParameters, _
        ByVal parentPrintWidth As Single)

        m_localRecommendation = localRecommendation
        ' The count is taken once here, so evaluations added to the collection later get no
        ' column.
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count

        ' The collection is created with the column count; SetupDataCollection later indexes
        ' rowCells from 0 to that count minus one on every row it adds.
        m_reportRowCollection = New ReportRowCollection(m_labTestCt)

        m_reportParameters = reportParameters

        'Modified 5/11/2007 - set new property
        m_printWidth = parentPrintWidth

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Lays out the page, builds the columns and prepares all row data before FetchData is called.
    ''' </summary>
    Private Sub rptNutrientReq_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Widths are in report units, where 1/1440 is one twip; this gap separates adjacent
        ' columns.
        Const gap As Single = 1 / 48
        Dim x As Double = gap

        Me.PageSettings.Orientation = PageOrientation.Landscape
        Me.txtLabTestTitle.Left = 1 / 48
        Me.txtNutrientDesc.Left = 1 / 48
        Me.txtNutrientDesc.Border.TopStyle = BorderLineStyle.Solid
        Me.txtNutrientDesc.Border.BottomStyle = BorderLineStyle.Solid
        Me.txtNutrientDesc.Border.RightStyle = BorderLineStyle.ExtraThickSolid
        ' Must be set before the next line, which derives column width from PrintWidth.
        Me.PrintWidth = m_printWidth
        ' Splits the space right of the description box evenly among the columns, less one gap
        ' each. For example, PrintWidth 10, description width 2 and 4 columns give (10 - 2 -
        ' 0.0208) / 4 - 0.0208 ≈ 1.974 per column.
        m_controlWidth = ((Me.PrintWidth) - (Me.txtNutrientDesc.Width) - (Me.txtNutrientDesc.Left)) / (m_labTestCt) - gap
        ' The first column starts one twip right of the description box's right edge.
        x = Me.txtNutrientDesc.Left + Me.txtNutrientDesc.Width + (1.0F / 1440)
        SetUpHeaderAndDetailFields(m_controlWidth, x)
        SetupDataCollection()
        ' Called after every row has been added and before FetchData begins calling nextRow.
        m_reportRowCollection.initRow()
    End Sub
    ''' <summary>
    ''' Declares NutrientDesc plus LabTest0 to LabTest(n-1), matching the DataField names that
    ''' AddField gives the column text boxes.
    ''' </summary>
    Private Sub rptNutrientReq_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Dim I As Integer = 0
        Me.Fields.Add("NutrientDesc")
        For I = 0 To m_labTestCt - 1
            Me.Fields.Add(m_fieldName & CStr(I))
        Next
    End Sub
    ''' <summary>
    ''' Each call consumes one prebuilt row; when nextRow returns Nothing, EOF ends the detail
    ''' section.
    ''' </summary>
    Private Sub rptNutrientReq_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        Dim i As Integer

        m_reportRow = m_reportRowCollection.nextRow
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False
            Me.Fields("NutrientDesc").Value = m_reportRow.rowCaption
            For i = 0 To m_labTestCt - 1
                ' If reading a cell throws for any reason, that column's field is set to an empty
                ' string instead of stopping the report.
                Try
                    Me.Fields(m_fieldName & CStr(i)).Value = m_reportRow.rowCells(i).cellValue
                Catch ex As Exception
                    Me.Fields(m_fieldName & CStr(i)).Value = ""
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fonts are rebuilt for every record because the same controls are reused across records;
    ''' setting only bold would leave later rows bold. Every control in Detail must be a TextBox,
    ''' since each is cast to one.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        Dim ctrl As DataDynamics.ActiveReports.TextBox
        For Each ctrl In Detail.Controls
            If m_reportRow.boldRow Then
                ctrl.Font = New System.Drawing.Font(ctrl.Font, FontStyle.Bold)
            Else
                ctrl.Font = New System.Drawing.Font(ctrl.Font, FontStyle.Regular)
            End If
        Next
    End Sub

    ''' <summary>
    ''' After CanGrow lets any box in the row grow, every box is set to the section's height so the
    ''' borders line up across the row.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        Dim control As DataDynamics.ActiveReports.TextBox
        For Each control In Detail.Controls
            control.Height = Detail.Height
        Next
    End Sub
    ''' <summary>
    ''' Places the columns left to right. Each step advances by the column width plus one twip; for
    ''' example, from a left of 2.0215 with width 1.974, the next column starts at about 3.9962.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim sFieldDescr As String
        Dim i As Integer

        Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
        For i = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(i)
            sFieldDescr = ""
            ' A missing evaluation still gets a column, with an empty description.
            If Not localRecommendationEvaluation Is Nothing Then
                sFieldDescr = localRecommendationEvaluation.PaddockSection.PaddockSectionName
            End If
            AddField(m_fieldName & CStr(i), sFieldDescr, _pLeft)
            _pLeft = _pLeft + _pWidth + (1.0F / 1440)
        Next
    End Sub
    ''' <summary>
    ''' Creates one detail text box bound to the named field. It copies top, height and font from
    ''' txtNutrientDesc so each column lines up with the caption.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pLeft As Double)
        Dim textbox As New DataDynamics.ActiveReports.TextBox
        Me.Detail.Controls.Add(textbox)
        With textbox

            .Name = "txt" & sFieldName
            .Text = ""
            .DataField = sFieldName
            .Top = Me.txtNutrientDesc.Top
            .Left = _pLeft
            .Height = Me.txtNutrientDesc.Height
            .Width = m_controlWidth
            .Alignment = TextAlignment.Right
            .VerticalAlignment = VerticalTextAlignment.Middle
            ' CanGrow with MultiLine lets long values wrap; Detail_BeforePrint then evens out the
            ' heights.
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.txtNutrientDesc.Font, FontStyle.Regular)
            .Border.TopStyle = BorderLineStyle.Solid
            .Border.LeftStyle = BorderLineStyle.Solid
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid
        End With
        _pLeft = _pLeft + m_controlWidth
    End Sub
    ''' <summary>
    ''' Fills m_reportRowCollection. The order of the addRow calls is the order in which the rows
    ''' print. Each loop sets one cell per column, and cells a loop skips keep whatever addRow gave
    ''' them.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim i As Integer
        Dim rptRow As ReportRow
        Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
        Dim strText As String
        Dim dr As DataRow


        ' The first row shows each column's paddock name in bold; columns with no evaluation leave
        ' the cell unset.
        rptRow = m_reportRowCollection.addRow("Paddock Name")
        rptRow.boldRow = True
        For i = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(i)
            If Not localRecommendationEvaluation Is Nothing Then
                rptRow.rowCells(i).cellValue = localRecommendationEvaluation.PaddockName
            End If
        Next i

        'Added 31/08/2011 (US1260/DE46)
        If g_currentUserLicenceDetail.ShowGPSStuff Then

            'Added 31/08/2011 (US1260/DE46)
            rptRow = m_reportRowCollection.addRow("Paddock Section")
            ' Shown only when the licence enables GPS details, and bold like the paddock-name row.
            rptRow.boldRow = True
            For i = 0 To m_labTestCt - 1
                localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(i)
                If Not localRecommendationEvaluation Is Nothing Then
                    rptRow.rowCells(i).cellValue = localRecommendationEvaluation.PaddockSection.PaddockSectionName
                End If
            Next

        End If

        'Modified 11/09/2010 (US1082)
        'Added if GpsStuff check 31/08/2011 (US1260/DE46)
        If g_currentUserLicenceDetail.ShowGPSStuff Then
            ' All seven GPS rows are added up front, so every one prints. Each column fills only
            ' the rows that match its coordinate format.
            Dim rptRowGPSLat As ReportRow = m_reportRowCollection.addRow("GPS Latitude", False)
            Dim rptRowGPSLon As ReportRow = m_reportRowCollection.addRow("GPS Longitude", False)

            'Added 31/08/2011 (US1260/DE46)
            Dim rptRowGPSNorthing As ReportRow = m_reportRowCollection.addRow("GPS Northing", False)
            Dim rptRowGPSEasting As ReportRow = m_reportRowCollection.addRow("GPS Easting", False)
            Dim rptRowGPSZone As ReportRow = m_reportRowCollection.addRow("GPS Zone", False)
            Dim rptRowGPSDatum As ReportRow = m_reportRowCollection.addRow("GPS Datum", False) 'Added for US1223 17/05/2011
            Dim rptRowGPSGridEN As ReportRow = m_reportRowCollection.addRow("GPS Grid", False) 'Added for US1223 17/05/2011

            For i = 0 To m_labTestCt - 1

                'Added 13/12/2010 (US1131)
                Dim selLabTest As Data.LabTest = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).LabTest

                ' Columns whose evaluation has no LabTest leave every GPS cell unset.
                If Not selLabTest Is Nothing Then


                    'Added 31/08/2011 (US1260/DE46)
                    Dim gpsDatum As GPSDatumItem = Nothing
                    Dim gpsGrid As GPSGridItem = Nothing
                    Dim gpsFormat As GPSFormatItem = Nothing
                    ' Fills the three locals, which start as Nothing, with the lab test's datum,
                    ' grid and format; the next call reads all three.
                    GPSHelper.GetGPSCoordinateSystem(selLabTest, gpsDatum, gpsGrid, gpsFormat)

                    'Added 31/08/2011 (US1260/DE46)
                    Dim latDms As String = Nothing
                    Dim lonDms As String = Nothing
                    Dim zone As String = Nothing
                    ' Converts the stored latitude and longitude into display strings and a zone
                    ' for the chosen datum, grid and format, returned through latDms, lonDms and
                    ' zone.
                    GPSHelper.getGPSValues(DataUtil.convNullableDouble(selLabTest.LatitudeGPS), DataUtil.convNullableDouble(selLabTest.LongitudeGPS), gpsDatum.Datum, gpsGrid.Grid, gpsFormat.GPSFormat, latDms, lonDms, zone)


                    'Modified 31/08/2011 (US1260/DE46)
                    If Not DataUtil.isBlank(latDms) And Not DataUtil.isBlank(lonDms) Then 'added 13/12/2010 (US1131)
                        ' In Easting/Northing format the two converted strings go to the Northing
                        ' and Easting rows, along with grid and zone. Any other format fills the
                        ' Datum, Latitude and Longitude rows.
                        Select Case gpsFormat.GPSFormat
                            Case GPSHelper.GPSFormats.EastingNorthing
                                rptRowGPSGridEN.rowCells(i).cellValue = gpsGrid.ToString 'Need Grid string value to export e.g. Eastern Australia Grid
                                rptRowGPSNorthing.rowCells(i).cellValue = latDms
                                rptRowGPSEasting.rowCells(i).cellValue = lonDms
                                rptRowGPSZone.rowCells(i).cellValue = zone
                            Case Else

                                'Modified for US1223 17/05/2011
                                rptRowGPSDatum.rowCells(i).cellValue = gpsDatum.ToString 'Need Datum string value to export e.g. GDA94
                                rptRowGPSLat.rowCells(i).cellValue = latDms
                                rptRowGPSLon.rowCells(i).cellValue = lonDms

                        End Select
                    End If

                End If
            Next

        Else 'Modified 11/09/2010 (US1082)
            ' Without the GPS licence only two rows appear, holding the paddock section's raw
            ' latitude and longitude text; Nothing becomes an empty string.
            rptRow = m_reportRowCollection.addRow("GPS Latitude", False)
            For i = 0 To m_labTestCt - 1
                strText = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).PaddockSection.LatitudeGPS
                If strText Is Nothing Then strText = ""
                rptRow.rowCells(i).cellValue = strText
            Next i
            rptRow = m_reportRowCollection.addRow("GPS Longitude", False)
            For i = 0 To m_labTestCt - 1
                strText = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).PaddockSection.LongitudeGPS
                If strText Is Nothing Then strText = ""
                rptRow.rowCells(i).cellValue = strText
            Next i
        End If
        'End modified 11/09/2010

        rptRow = m_reportRowCollection.addRow("Area represented (ha)", False)
        ' The area comes from the paddock section, and a missing or unconvertible value becomes 0.
        For i = 0 To m_labTestCt - 1
            'Modified 31/08/2011 (US1260/DE46)
            Dim p As Decimal = Data.DataUtil.convDecimal(m_localRecommendation.localRecommendationEvaluationCollection.Item(i).PaddockSection.Area, 0)
            ' Under the SMEA licence, a zero area falls back to the first paddock in the database
            ' whose name matches this column's paddock name.
            If p = 0 Then
                If g_currentUserLicenceDetail.ShowSMEA Then
                    'Read the original paddock area.
                    Using dbSoilMateEnterprise As New Linq.SoilMate_LinqDataContext(g_connectionString)
                        Dim currentPaddock = From x In dbSoilMateEnterprise.Paddocks Where x.PaddockName = m_localRecommendation.localRecommendationEvaluationCollection(i).PaddockName Select x
                        Dim selPaddock = currentPaddock.FirstOrDefault
                        If (Not selPaddock Is Nothing) Then
                            If selPaddock.Area.HasValue Then
                                p = selPaddock.Area
                            Else
                                p = 0
                            End If
                        End If
                    End Using

                End If
            End If

            ' A zero area, whether stored or looked up, prints as "not provided".
            If p = 0 Then
                rptRow.rowCells(i).cellValue = "not provided"
            Else
                ' The RALTEVIA licence rounds to whole hectares (12.6 shows as "13"); otherwise
                ' the decimal prints in full.
                If g_currentUserLicenceDetail.ShowRALTEVIA Then
                    rptRow.rowCells(i).cellValue = p.ToString("0")
                Else 'Modified 23/05/2011 - Show actual area unrounded
                    rptRow.rowCells(i).cellValue = p.ToString
                End If
            End If
        Next i

        'Added 07/02/2012 (US1081)
        If g_currentUserLicenceDetail.ShowGPSStuff Then
            ' This row is added only under the GPS licence.
            rptRow = m_reportRowCollection.addRow("Paddock use", False)
            For i = 0 To m_labTestCt - 1
                rptRow.rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).Extra.CropText
            Next
        End If

        'Added 30/08/2013
        rptRow = m_reportRowCollection.addRow("Variety", False)
        For i = 0 To m_labTestCt - 1
            rptRow.rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).Extra.cropVariety
        Next

        'Changed 30/08/2013
        If (DataUtil.getCropDescription(m_localRecommendation.Recommendation.ID).ToUpper.IndexOf("COTTON") = -1) Then
            ' The unit depends on the recommendation's crop description: if it contains "COTTON"
            ' in any case, the row reads bales/ha; otherwise it reads t/ha.
            rptRow = m_reportRowCollection.addRow("Target production (t/ha)", False)
        Else
            rptRow = m_reportRowCollection.addRow("Target production (bales/ha)", False)
        End If
        rptRow.boldRow = True
        For i = 0 To m_labTestCt - 1
            With m_localRecommendation.localRecommendationEvaluationCollection.Item(i)
                ' Plant-sample columns show "n/a" instead of a target yield.
                If .SampleType = Recommendation.SampleTypes.Plant Then
                    rptRow.rowCells(i).cellValue = "n/a"
                Else
                    rptRow.rowCells(i).cellValue = CStr(m_localRecommendation.localRecommendationEvaluationCollection.Item(i).Extra.targetYield)
                End If
            End With
        Next i

        'Added 09/02/2012 (US1214)
        rptRow = m_reportRowCollection.addRow("Anticipated legume in pasture (%)", False)
        For i = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(i)
            With localRecommendationEvaluation.Extra

                ' The legume percentage is filled only for pasture, oversown pasture and seeded
                ' pasture crops; for other crops, or with no model, the cell stays unset.
                If Not .EvaluationModelCSBPBNSSoil Is Nothing Then
                    Select Case .EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                        Case clsBSN.CropTypes.Pasture, clsBSN.CropTypes.OversownPasture, clsBSN.CropTypes.SeededPasture
                            rptRow.rowCells(i).cellValue = CStr(.EvaluationModelCSBPBNSSoil.advPU0PastureLegumePercent) & ""
                        Case Else
                            'nop
                    End Select
                End If

            End With
        Next 'i

        'Added 09/02/2012 (US1214)
        rptRow = m_reportRowCollection.addRow("Purpose of pasture", False)
        For i = 0 To m_labTestCt - 1
            localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(i)
            With localRecommendationEvaluation.Extra

                If Not .EvaluationModelCSBPBNSSoil Is Nothing Then
                    Select Case .EvaluationModelCSBPBNSSoil.advPU0BacreCropID
                        Case clsBSN.CropTypes.Pasture, clsBSN.CropTypes.OversownPasture, clsBSN.CropTypes.SeededPasture
                            ' The grazing purpose text is looked up in a reference table by the
                            ' model's grazing-use ID, for the same pasture crop types.
                            rptRow.rowCells(i).cellValue = m_dataUtil.getRefText("Ref_RALTEVIASoilGrazing", .EvaluationModelCSBPBNSSoil.advPU0PastureGrazingUseID)
                        Case Else
                            'nop
                    End Select
                End If

            End With
        Next 'i

        'Added back in 30/08/2013
        rptRow = m_reportRowCollection.addRow("Growing Season", False)
        For i = 0 To m_labTestCt - 1
            rptRow.rowCells(i).cellValue = m_localRecommendation.localRecommendationEvaluationCollection.Item(i).GrowingSeasonName
        Next 'i

        ' Adds one row per nutrient-table row, in table order, each captioned with its description
        ' plus "(kg/ha)".
        For Each dr In m_localRecommendation.dtNutrients.Rows
            Dim NutrientID As Integer = dr("NutrientID")
            Dim lAnalyteID As Integer = dr("AnalyteID")
            Dim strDescription As String = dr("Description")
            Dim lAnalyteTypeID As AnalyteTypes = dr("AnalyteTypeID")
            Dim nRoundToDP As Integer = dr("ReportDecimalPlaces")
            Dim strFormat As String = "#,##0"
            Dim bLimeLabTest As Boolean = False
            Dim bGypsumLabTest As Boolean = False
            Dim bExcludeAmend As Boolean = False

            ' Builds the number format from ReportDecimalPlaces. With 2 places the format is
            ' "#,##0.00", so 1234.567 prints "1,234.57"; with 0 or fewer places it stays "#,##0".
            If nRoundToDP > 0 Then
                strFormat = strFormat & "." & StrDup(nRoundToDP, "0")
            End If

            ' Whether a row is lime or gypsum is decided by a case-insensitive substring match on
            ' the description.
            If (strDescription.ToUpper.IndexOf("LIME") <> -1) Then bLimeLabTest = True
            If (strDescription.ToUpper.IndexOf("GYPSUM") <> -1) Then bGypsumLabTest = True

            'Added 31/08/2011 (US1279)
            If Not m_reportParameters.ReportParameter_SoilAmendmentAssumptions Is Nothing Then
                bExcludeAmend = m_reportParameters.ReportParameter_SoilAmendmentAssumptions.Selected
            End If

            ' When the soil-amendment assumptions parameter is selected, lime and gypsum rows are
            ' left out of this grid.
            If (bGypsumLabTest Or bLimeLabTest) And bExcludeAmend Then
                'if the user has selected not to show limr/gps here don't show the requirement
                'These are shown later in the report
            Else
                rptRow = m_reportRowCollection.addRow(strDescription & " (kg/ha)", False)

                ' Rows whose analyte type is Nutrient print bold; all other analyte types print
                ' regular.
                rptRow.boldRow = IIf(lAnalyteTypeID = AnalyteTypes.Nutrient, True, False)
                For i = 0 To m_labTestCt - 1
                    Dim strApply As String = ""
                    localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection.Item(i)
                    If Not localRecommendationEvaluation Is Nothing Then
                        ' The apply amount is left blank when it is Nothing or DBNull, or when
                        ' after rounding it formats to zero.
                        Dim dApply As Object = localRecommendationEvaluation.getApplyAmount(lAnalyteID, NutrientID)
                        If Not ((dApply Is Nothing) Or (dApply Is DBNull.Value)) Then
                            dApply = System.Math.Round(dApply, nRoundToDP)
                            If Not (Format(dApply, strFormat) = 0) Then
                                strApply = strApply & Format(dApply, strFormat)
                            End If
                        End If
                    End If

                    'Add the extra bit if specified by the user
                    If Not (m_reportParameters.ReportParameter_NutrientRatesInProductRec Is Nothing) Then
                        If m_reportParameters.ReportParameter_NutrientRatesInProductRec.Selected Then
                            Dim productOutputValue As Double = localRecommendationEvaluation.getActualAmount(NutrientID)
                            If System.Math.Round(productOutputValue, nRoundToDP) <> 0 Then
                                If strApply <> "" Then
                                    strApply = strApply & " "
                                End If
                                strApply = strApply & "(" & Format(productOutputValue, strFormat) & ")"
                            End If
                        End If
                    End If

                    ' Under the SMEA licence only the first column shows nutrient values; every
                    ' later column is blanked.
                    If (g_currentUserLicenceDetail.ShowSMEA And i > 0) Then
                        'Modified 28/05/2010 (US1046)
                        'Modified 31/08/2011 (US1260/DE46)
                        rptRow.rowCells(i).cellValue = ""

                    Else
                        rptRow.rowCells(i).cellValue = strApply & ""
                    End If
                Next i 'End ForNextloop

            End If
        Next dr
    End Sub
End Class
