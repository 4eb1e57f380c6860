' Builds a transposed report section where each printed row is one attribute and each column
' beside the caption column is one recommendation evaluation, in collection order. The constructor
' fixes the column count. ReportStart lays out one text box per column and fills a
' ReportRowCollection with every row. Licence flags, the short-report switch and the selected
' report parameters decide the captions and which rows appear. DataInitialize registers one field
' per column under the names the text boxes bind to, and FetchData copies one stored row into
' those fields per detail pass until the collection runs out. Format and BeforePrint then set each
' row's font weight and give every cell in a printed row the same height.
Imports SoilMate.Data
Imports SoilMate.Linq
Imports SoilMate.Recommendation

Public Class rptPaddockSection
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region " ActiveReport Designer generated code "
    ''' <summary>
    ''' The single detail section is printed once per stored row; its Format and BeforePrint
    ''' handlers restyle the same controls each time.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Caption column bound to the "PaddockDesc" field; its position and size come from the
    ''' resource file, and every value column copies its top and height.
    ''' </summary>
    Private txtPaddockDesc As DataDynamics.ActiveReports.TextBox = Nothing

    'NOTE: The following procedure is required by the ActiveReport Designer
    'It can be modified using the ActiveReport Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptPaddockSection))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtPaddockDesc = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtPaddockDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPaddockDesc})
        Me.Detail.Height = 0.188!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtPaddockDesc
        '
        Me.txtPaddockDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDesc.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDesc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockDesc.DataField = "PaddockDesc"
        Me.txtPaddockDesc.DistinctField = Nothing
        Me.txtPaddockDesc.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtPaddockDesc.Location = CType(resources.GetObject("txtPaddockDesc.Location"), System.Drawing.PointF)
        Me.txtPaddockDesc.Name = "txtPaddockDesc"
        Me.txtPaddockDesc.OutputFormat = Nothing
        Me.txtPaddockDesc.Size = CType(resources.GetObject("txtPaddockDesc.Size"), System.Drawing.SizeF)
        Me.txtPaddockDesc.Text = Nothing
        Me.txtPaddockDesc.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'rptPaddockSection
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperName = ""
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; " & _
                    "font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0," & _
                    "0,0); background-repeat: inherit; background-attachment: inherit; opacity: inheri" & _
                    "t; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertica" & _
                    "l-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inh" & _
                    "erit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-cha" & _
                    "r-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-" & _
                    "size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-" & _
                    "size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtPaddockDesc, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Prefix shared by the report fields and the value text boxes, so column 0 is field "LabTest0"
    ''' bound by text box "txtLabTest0", column 1 is "LabTest1", and so on.
    ''' </summary>
    Private Const m_fieldName As String = "LabTest"
    Private m_localRecommendation As localRecommendation = Nothing
    ''' <summary>
    ''' Taken from the evaluation collection in the constructor and not changed afterwards; it sets
    ''' the number of value columns, report fields and cells per row, and every loop runs from 0 to
    ''' this count minus one.
    ''' </summary>
    Private m_labTestCt As Integer              'number of tests for each Paddock Section

    ''' <summary>
    ''' Its Selected flags decide whether the evaluation, rotation-detail and economic-assumption
    ''' row groups are added.
    ''' </summary>
    Private m_reportParameters As ReportParameters
    ''' <summary>
    ''' When set, SetupDataCollection adds the area, paddock use, variety and target production
    ''' rows.
    ''' </summary>
    Private m_isShortReport As Boolean

    ''' <summary>
    ''' Width passed in by the caller; ReportStart copies it over the designer's PrintWidth before
    ''' the columns are sized.
    ''' </summary>
    Private m_printWidth As Single = 0
    ''' <summary>
    ''' Width of each value column, computed in ReportStart and read by AddField for every text box
    ''' it creates.
    ''' </summary>
    Private m_controlWidth As Double = 0

    ''' <summary>
    ''' Holds every row of the section, built in full during ReportStart and then read one row at a
    ''' time by FetchData.
    ''' </summary>
    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' Row last returned by FetchData; Detail_Format reads it to decide bold or regular, so it must
    ''' be set before the section formats.
    ''' </summary>
    Private m_reportRow As ReportRow
    ''' <summary>
    ''' Instance kept for getRefText lookups of reference text in the rotation-detail rows.
    ''' </summary>
    Private m_dataUtil As DataUtil = New DataUtil


    ''' <summary>
    ''' The evaluation collection must already be filled, because its count fixes the columns and
    ''' sizes the row collection here. The layout and the rows are built later, in ReportStart.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As localRecommendation, ByVal reportParameters As ReportParameters, ByVal IsShortReport As Boolean, ByVal PrintWidth As Single)
        m_localRecommendation = localRecommendation
        ' Fails if the recommendation or its evaluation collection is Nothing.
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count()
        'set up field collection
        m_reportRowCollection = New ReportRowCollection(m_labTestCt)

        Me.m_reportParameters = reportParameters
        Me.m_isShortReport = IsShortReport
        Me.m_printWidth = PrintWidth
        ' Runs after the fields are stored, but the designer layout it creates does not use them;
        ' the width and layout changes are applied in ReportStart.
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' ActiveReports raises ReportStart before DataInitialize and FetchData, so the columns and the
    ''' full row collection exist before any data is read. xx is first a 30-twip margin (1440 twips
    ''' per inch) and is then reused as the left edge of the first value column.
    ''' </summary>
    Private Sub rptPaddockSection_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        'set up the line
        Dim xx As Double = CSng(30 / 1440)  '0.5 mm
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        ' Moves the caption column in from the left print edge by the 30-twip margin.
        txtPaddockDesc.Left = xx
        txtPaddockDesc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        txtPaddockDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        ' The thick double right border separates the captions from the value columns; the left
        ' border keeps the designer's None.
        txtPaddockDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickDouble

        'calculate the controlWidth
        Me.PrintWidth = m_printWidth

        ' Shares the width left of the caption column equally among the tests, less the margin per
        ' column. For example, a print width of 10, a caption box 2 wide and 4 tests give (10 - 2
        ' - 0.0208) / 4 - 0.0208, about 1.974 each.
        m_controlWidth = (Me.PrintWidth - txtPaddockDesc.Width - txtPaddockDesc.Left) / m_labTestCt - CSng(xx)
        ' The first value column starts one twip to the right of the caption box's right edge.
        xx = txtPaddockDesc.Left + txtPaddockDesc.Width + CSng(1 / 1440)

        ' Order matters: the text boxes need m_controlWidth, and initRow must run after the last
        ' addRow so that FetchData starts from the first row.
        SetUpHeaderAndDetailFields(m_controlWidth, xx)
        SetupDataCollection()
        m_reportRowCollection.initRow()

    End Sub

    ''' <summary>
    ''' Registers "PaddockDesc" plus one field per test, and these names must match the DataField
    ''' values set in AddField for the values to reach the text boxes.
    ''' </summary>
    Private Sub rptPaddockSection_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Dim xx As Integer

        '2.1.set up the report data fields
        Me.Fields.Add("PaddockDesc")
        For xx = 0 To m_labTestCt - 1
            Me.Fields.Add(m_fieldName & xx)
        Next
    End Sub

    ''' <summary>
    ''' Runs once per detail pass and copies one stored row into the fields. A Nothing from nextRow
    ''' means every row has been printed and ends the data.
    ''' </summary>
    Private Sub rptPaddockSection_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        Dim xx As Integer

        m_reportRow = m_reportRowCollection.nextRow
        If m_reportRow Is Nothing Then
            eArgs.EOF = True
            Exit Sub
        End If
        eArgs.EOF = False

        Me.Fields("PaddockDesc").Value = m_reportRow.rowCaption

        For xx = 0 To m_labTestCt - 1
            ' Cells are read by the same 0-based index that SetupDataCollection used to fill them,
            ' one cell per test.
            Me.Fields(m_fieldName & xx).Value = m_reportRow.rowCells(xx).cellValue
        Next
    End Sub

    ''' <summary>
    ''' Sets every text box to the section's height, so the cells in a row are equally tall and
    ''' their borders line up even when a wrapped value has grown taller than its neighbours.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        ' The cast requires every control in the section to be a TextBox, which holds for the
        ' caption box and the boxes AddField adds; adding any other control type would throw here.
        For Each ctl As DataDynamics.ActiveReports.TextBox In Detail.Controls
            ctl.Height = Me.Detail.Height
        Next

    End Sub
    ''' <summary>
    ''' The same controls are reused for every row, so the weight is set on each pass in both
    ''' directions; otherwise a bold row would leave its font bold for the rows after it.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        For Each ctl As DataDynamics.ActiveReports.TextBox In Detail.Controls
            If m_reportRow.boldRow Then
                ctl.Font = New Font(ctl.Font, FontStyle.Bold)
            Else
                ctl.Font = New Font(ctl.Font, FontStyle.Regular)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Places one value column per test from left to right. Each column starts at the previous left
    ''' edge plus the column width plus a one-twip gap.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim xx As Integer                                   'loop through the test
        Dim psname As String                                'PaddockSection name text
        Dim pname As String                                 'Paddock name text
        Dim le As localRecommendationEvaluation

        ' Uses empty names when an evaluation entry is Nothing, so every index still gets a
        ' column.
        For xx = 0 To m_labTestCt - 1

            le = m_localRecommendation.localRecommendationEvaluationCollection(xx)
            psname = "" : pname = ""
            If le IsNot Nothing Then
                psname = le.PaddockSection.PaddockSectionName
                pname = le.PaddockName
            End If

            AddField(m_fieldName & xx, psname, _pLeft, pname)
            _pLeft = _pLeft + _pWidth + CSng(1 / 1440)
        Next

    End Sub

    ''' <summary>
    ''' Creates a text box bound by DataField to the given report field. It copies the caption box's
    ''' top, height and font and takes its width from m_controlWidth, so ReportStart must set that
    ''' width first.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pLeft As Double, Optional ByVal sFieldDscr2 As String = "")

        Dim ctl As New DataDynamics.ActiveReports.TextBox

        ' The control is added to the section before its properties are set; the Format and
        ' BeforePrint handlers then treat it like the caption box.
        Me.Detail.Controls.Add(ctl)
        With ctl
            .Name = "txt" & sFieldName
            .Text = ""
            .DataField = sFieldName
            'Set the control properties....
            .Top = Me.txtPaddockDesc.Top
            .Left = _pLeft
            .Height = Me.txtPaddockDesc.Height
            .Width = CSng(m_controlWidth)
            ' Values are right-aligned, and CanGrow with MultiLine lets a long value wrap into a
            ' taller cell instead of being clipped.
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New Font(Me.txtPaddockDesc.Font, FontStyle.Regular)

            .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid

        End With

        _pLeft = _pLeft + m_controlWidth   'subsequent cells
    End Sub

    ''' <summary>
    ''' Fills the row collection in print order, top to bottom. For each row it writes one cell per
    ''' test, and a cell that is never assigned stays blank on the report.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim xx As Integer
        Dim row As ReportRow
        Dim checkNull As Object
        Dim le As localRecommendationEvaluation
        ' The paddock-name row comes first and is bold, so each column opens with its paddock.
        row = m_reportRowCollection.addRow("Paddock Name", True)
        row.boldRow = True

        For xx = 0 To m_labTestCt - 1
            row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).PaddockName
        Next

        ' The paddock section row appears only with the RALTEVIA licence.
        If g_currentUserLicenceDetail.ShowRALTEVIA Then
            row = m_reportRowCollection.addRow("Paddock Section", True)
            row.boldRow = True
            For xx = 0 To m_labTestCt - 1
                row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).PaddockSection.PaddockSectionName
            Next
        End If

        ' These area, use, variety and target production rows are added only for the short report,
        ' ahead of the laboratory rows.
        If m_isShortReport Then
            row = m_reportRowCollection.addRow("Area (ha)", False)
            Dim areaTotal As Decimal = 0
            For xx = 0 To m_labTestCt - 1
                le = m_localRecommendation.localRecommendationEvaluationCollection(xx)

                If le IsNot Nothing Then

                    ' A null or zero section area counts as 0. With the LORDENIA licence, the area
                    ' is then taken from the first Paddocks record with the same paddock name.
                    Dim areaHA As Decimal = DataUtil.convDecimal(le.PaddockSection.Area, 0)
                    If areaHA = 0 Then
                          If g_currentUserLicenceDetail.ShowLORDENIA Then
                            'Try to find the Area from the polygon 
                            'Will have to hit the DB
                            Dim localDB As New SoilMate_LinqDataContext(g_connectionString)
                            Dim dr = (From x In localDB.Paddocks _
                                         Where x.PaddockName = le.PaddockName() _
                                         Select x).FirstOrDefault()
                            If dr IsNot Nothing Then
                                ' A matching paddock with no stored area leaves the area at 0, so
                                ' its cell prints blank.
                                If dr.Area.HasValue Then areaHA = dr.Area.Value Else areaHA = 0
                            End If
                            localDB = Nothing
                        End If

                    End If

                    ' A zero area prints as a blank cell rather than "0".
                    If areaHA = 0 Then
                        row.rowCells(xx).cellValue = ""
                    Else
                        If g_currentUserLicenceDetail.ShowRALTEVIA Then
                            ' RALTEVIA shows whole hectares, e.g. 12.6 shows as "13".
                            row.rowCells(xx).cellValue = areaHA.ToString("0")
                        Else
                            ' Default Decimal text keeps the stored scale, so a value held as
                            ' 12.60 prints as "12.60".
                            row.rowCells(xx).cellValue = areaHA.ToString
                        End If
                    End If
                    areaTotal += areaHA
                End If

            Next

            'Paddock use
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                row = m_reportRowCollection.addRow("Paddock use", False)
                For xx = 0 To m_labTestCt - 1
                    row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).Extra.CropText
                Next
            End If

            'Variety
            row = m_reportRowCollection.addRow("Variety", False)
            For xx = 0 To m_labTestCt - 1
                row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).Extra.cropVariety
            Next

            'Target production
            If DataUtil.getCropDescription(m_localRecommendation.Recommendation.ID).ToUpper.IndexOf("COTTON") <> -1 Then
                row = m_reportRowCollection.addRow("Target production (bales/ha)", False)
            Else
                row = m_reportRowCollection.addRow("Target production (t/ha)", False)
            End If
            Dim targetProductionTotal As Decimal = 0
            Dim targetProduction As Double = 0
            row.boldRow = True
            For xx = 0 To m_labTestCt - 1
                ' Plant samples show "n/a". Other samples show the target yield to one decimal, so
                ' a yield of 3 prints "3.0".
                If m_localRecommendation.localRecommendationEvaluationCollection(xx).SampleType = SampleTypes.Plant Then
                    row.rowCells(xx).cellValue = "n/a"
                Else
                    targetProduction = m_localRecommendation.localRecommendationEvaluationCollection(xx).Extra.targetYield
                    row.rowCells(xx).cellValue = Format(targetProduction, "0.0")
                    targetProductionTotal += DataUtil.convDouble(m_localRecommendation.localRecommendationEvaluationCollection(xx).PaddockSection.Area, 0) * targetProduction
                End If
            Next
        End If


        ' Only the caption depends on the LORDENIA licence; the cells hold each lab test's
        ' ReportRef either way.
        If g_currentUserLicenceDetail.ShowLORDENIA Then
            Row = m_reportRowCollection.addRow("Laboratory sample number", True)
        Else
            Row = m_reportRowCollection.addRow("RALTEVIA laboratory sample number", True)
        End If
        For xx = 0 To m_labTestCt - 1
            le = m_localRecommendation.localRecommendationEvaluationCollection(xx)
            ' Samples without a LabTest leave this cell blank.
            If le.LabTest IsNot Nothing Then
                row.rowCells(xx).cellValue = le.LabTest.ReportRef
            End If
        Next

        Row = m_reportRowCollection.addRow("Sample type", False)
        For xx = 0 To m_labTestCt - 1
            Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).SampleTypeText
        Next

        Row = m_reportRowCollection.addRow("Plant Material", False)
        For xx = 0 To m_labTestCt - 1
            Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).PlantMaterialText
        Next

        Row = m_reportRowCollection.addRow("Number of Plants", False)
        For xx = 0 To m_labTestCt - 1
            Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).PlantCountText
        Next

        Row = m_reportRowCollection.addRow("Emergence Date", False)
        For xx = 0 To m_labTestCt - 1
            Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).EmergenceDateText
        Next

        Row = m_reportRowCollection.addRow("Profile sampled (cm)", False)
        For xx = 0 To m_labTestCt - 1
            ' The profile text is built from each evaluation's lab test ID together with the
            ' recommendation ID.
            Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).ProfileSampledText(m_localRecommendation.localRecommendationEvaluationCollection(xx).LabTestID, m_localRecommendation.Recommendation.ID)
        Next

        'GPS
        If g_currentUserLicenceDetail.ShowRALTEVIA Then
            Dim rowGPSLat As ReportRow = m_reportRowCollection.addRow("GPS Latitude", False)
            Dim rowGPSLong As ReportRow = m_reportRowCollection.addRow("GPS Longitude", False)
            Dim rowGPSNorth As ReportRow = m_reportRowCollection.addRow("GPS Northing", False)
            Dim rowGPSEast As ReportRow = m_reportRowCollection.addRow("GPS Easting", False)

            Dim rowGPSZone As ReportRow = m_reportRowCollection.addRow("GPS Zone", False)
            Dim rowGPSDatum As ReportRow = m_reportRowCollection.addRow("GPS Datum", False)
            Dim rowGPSGrid As ReportRow = m_reportRowCollection.addRow("GPS Grid", False)
            For xx = 0 To m_labTestCt - 1
                Dim le2 As SoilMate.Data.LabTest = m_localRecommendation.localRecommendationEvaluationCollection(xx).LabTest
                If le2 IsNot Nothing Then
                    Dim datum As GPSDatumItem = Nothing : Dim grid As GPSGridItem = Nothing : Dim gpsFormatItem As GPSFormatItem = Nothing

                    ' Fills datum, grid and format through ByRef arguments, and the coordinate
                    ' text below is produced in that format.
                    GPSHelper.GetGPSCoordinateSystem(le2, datum, grid, gpsFormatItem)
                    Dim LatitudeGPS As String = Nothing
                    Dim LongitudeGPS As String = Nothing
                    Dim ZoneGPS As String = Nothing
                    GPSHelper.getGPSValues(DataUtil.convNullableDouble(le2.LatitudeGPS), DataUtil.convNullableDouble(le2.LongitudeGPS), datum.Datum, grid.Grid, gpsFormatItem.GPSFormat, LatitudeGPS, LongitudeGPS, ZoneGPS)
                    ' A sample missing either coordinate leaves all of its GPS cells blank.
                    If Not DataUtil.isBlank(LatitudeGPS) And Not DataUtil.isBlank(LongitudeGPS) Then
                        ' Decimal degrees fill datum, latitude and longitude. Easting/northing
                        ' fill grid, zone, northing from the latitude output and easting from the
                        ' longitude output. Any other format fills nothing.
                        Select Case gpsFormatItem.GPSFormat
                            Case GPSHelper.GPSFormats.DecimalDegrees
                                'Degrees
                                rowGPSDatum.rowCells(xx).cellValue = datum.ToString
                                rowGPSLat.rowCells(xx).cellValue = LatitudeGPS
                                rowGPSLong.rowCells(xx).cellValue = LongitudeGPS
                            Case GPSHelper.GPSFormats.EastingNorthing
                                'Easting North
                                rowGPSGrid.rowCells(xx).cellValue = grid.ToString
                                rowGPSNorth.rowCells(xx).cellValue = LatitudeGPS
                                rowGPSEast.rowCells(xx).cellValue = LongitudeGPS
                                rowGPSZone.rowCells(xx).cellValue = ZoneGPS
                        End Select
                    End If
                End If
            Next
        Else
            ' Without the RALTEVIA licence there are only two GPS rows, read from the paddock
            ' section rather than the lab test.
            Row = m_reportRowCollection.addRow("GPS Latitude", False)
            For xx = 0 To m_labTestCt - 1
                checkNull = m_localRecommendation.localRecommendationEvaluationCollection(xx).PaddockSection.LatitudeGPS
                ' Without the RALTEVIA licence the section's stored coordinates are shown as they
                ' are, and a missing one prints blank.
                If checkNull Is Nothing Then
                    checkNull = ""
                End If
                Row.rowCells(xx).cellValue = checkNull
            Next

            Row = m_reportRowCollection.addRow("GPS Longitude", False)
            For xx = 0 To m_labTestCt - 1
                checkNull = m_localRecommendation.localRecommendationEvaluationCollection(xx).PaddockSection.LongitudeGPS
                If checkNull Is Nothing Then
                    checkNull = ""
                End If
                Row.rowCells(xx).cellValue = checkNull
            Next
        End If

        Row = m_reportRowCollection.addRow("Date of sampling", False)
        For xx = 0 To m_labTestCt - 1
            Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).SampleDateText
        Next

        ' As with the sample-number row, the licence changes only the caption.
        If g_currentUserLicenceDetail.ShowLORDENIA Then
            Row = m_reportRowCollection.addRow("Samples received by Lab", False)
        Else
            Row = m_reportRowCollection.addRow("Samples received by RALTEVIA", False)
        End If
        For xx = 0 To m_labTestCt - 1
            le = m_localRecommendation.localRecommendationEvaluationCollection(xx)
            If le.LabTest IsNot Nothing Then
                If le.LabTest.labTestRALTEVIA IsNot Nothing Then

                    ' Blank unless both the LabTest and its labTestRALTEVIA record exist. The date
                    ' shows as day, short month name and four-digit year.
                    Row.rowCells(xx).cellValue = Format(le.LabTest.labTestRALTEVIA.receivedDate, "dd MMM yyyy")
                End If
            End If
        Next
        If g_currentUserLicenceDetail.ShowLORDENIA Then
            Row = m_reportRowCollection.addRow("Analysis completed by LAB", False)
        Else
            Row = m_reportRowCollection.addRow("Analysis completed by RALTEVIA", False)
        End If
        For xx = 0 To m_labTestCt - 1
            le = m_localRecommendation.localRecommendationEvaluationCollection(xx)
            If le.LabTest IsNot Nothing Then
                If le.LabTest.labTestRALTEVIA IsNot Nothing Then

                    ' Uses the same rule and date format as the received row above.
                    Row.rowCells(xx).cellValue = Format(le.LabTest.labTestRALTEVIA.analysisDate, "dd MMM yyyy")
                End If
            End If
        Next

        ' Samples with no Evaluation leave the cell blank.
        Row = m_reportRowCollection.addRow("Evaluation table", False)
        For xx = 0 To m_labTestCt - 1
            le = m_localRecommendation.localRecommendationEvaluationCollection(xx)
            If le.Evaluation IsNot Nothing Then
                Row.rowCells(xx).cellValue = le.Evaluation.EvaluationName
            End If
        Next


        ' These four rows are added when any one of the three evaluation report options is
        ' selected.
        If m_reportParameters.ReportParameter_EvaluationGraphical.Selected Or _
           m_reportParameters.ReportParameter_EvaluationStatuses.Selected Or _
           m_reportParameters.ReportParameter_EvaluationGraphicalCombined.Selected Then

            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                Row = m_reportRowCollection.addRow("Paddock use", False)
                Row.boldRow = True
                For xx = 0 To m_labTestCt - 1
                    Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).Extra.CropText
                Next
            Else
                Row = m_reportRowCollection.addRow("Description", False)
                For xx = 0 To m_labTestCt - 1
                    ' Without RALTEVIA every column shows the same recommendation name.
                    Row.rowCells(xx).cellValue = m_localRecommendation.Recommendation.RecommendationName()
                Next
            End If

            Row = m_reportRowCollection.addRow("Variety", False)
            Row.boldRow = True
            For xx = 0 To m_labTestCt - 1
                Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).Extra.cropVariety
            Next

            Row = m_reportRowCollection.addRow("Comparative growth", False)
            For xx = 0 To m_labTestCt - 1
                Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).PlantGrowthComparativeText
            Next

            Row = m_reportRowCollection.addRow("Plant weight (g)", False)
            For xx = 0 To m_labTestCt - 1
                Row.rowCells(xx).cellValue = m_localRecommendation.localRecommendationEvaluationCollection(xx).PlantWeightText
            Next
        End If

        ' All ten rotation rows are added before the loop so that the captions keep a fixed order.
        ' Samples without an EvaluationModelCSBPBNSSoil leave all ten blank.
        If m_reportParameters.ReportParameter_RotationDetails.Selected Then
            Dim rowDetails1 As ReportRow = m_reportRowCollection.addRow("Paddock use last year", False)
            Dim rowDetails2 As ReportRow = m_reportRowCollection.addRow("Lupin yield last year (t/ha)", False)
            Dim rowDetails3 As ReportRow = m_reportRowCollection.addRow("Lupin harvest index last year", False)
            Dim rowDetails4 As ReportRow = m_reportRowCollection.addRow("Pasture production last year (t/ha)", False)
            Dim rowDetails5 As ReportRow = m_reportRowCollection.addRow("Legume in pasture last year (%)", False)
            Dim rowDetails6 As ReportRow = m_reportRowCollection.addRow("Paddock use two years ago", False)
            Dim rowDetails7 As ReportRow = m_reportRowCollection.addRow("Lupin yield two years ago (t/ha)", False)
            Dim rowDetails8 As ReportRow = m_reportRowCollection.addRow("Lupin harvest index two years ago", False)
            Dim rowDetails9 As ReportRow = m_reportRowCollection.addRow("Pasture production two years ago (t/ha)", False)
            Dim rowDetails10 As ReportRow = m_reportRowCollection.addRow("Legume in pasture two years ago (%)", False)

            For xx = 0 To m_labTestCt - 1
                le = m_localRecommendation.localRecommendationEvaluationCollection(xx)
                If le.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    With le.Extra.EvaluationModelCSBPBNSSoil
                        ' The last-year crop name is always filled. The crop type then decides
                        ' which detail rows get a value: lupins fill yield and harvest index,
                        ' pasture or hay types fill production and legume percent, and cereal,
                        ' subclover and unknown types leave them blank.
                        rowDetails1.rowCells(xx).cellValue = m_dataUtil.getRefText("Ref_RALTEVIABacreCrop", .advPUm1BacreCropID)
                        Select Case .advPUm1BacreCropID
                            Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.Oats, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Subclover, clsBSN.CropTypes.Unknown
                            Case clsBSN.CropTypes.Lupins
                                ' "0.##" drops trailing zeros, so a yield of 1.5 prints "1.5" and
                                ' 2 prints "2".
                                rowDetails2.rowCells(xx).cellValue = Format(.advPUm1LupinYield, "0.##")
                                rowDetails3.rowCells(xx).cellValue = m_dataUtil.getRefText("Ref_RALTEVIASoilLupinHI", .advPUm1LupinHIID)
                            Case clsBSN.CropTypes.Pasture, clsBSN.CropTypes.OversownPasture, clsBSN.CropTypes.SeededPasture, clsBSN.CropTypes.Hay
                                ' Appending an empty string turns the value into text, and a
                                ' Nothing value gives an empty cell.
                                rowDetails4.rowCells(xx).cellValue = .advPUm1PastureProduction & ""
                                rowDetails5.rowCells(xx).cellValue = .advPUm1PastureLegumePercent & ""
                            Case Else
                                'do nothing
                        End Select

                        ' Two years ago follows the same rules, using the advPUm2 values and rows
                        ' 6 to 10.
                        rowDetails6.rowCells(xx).cellValue = m_dataUtil.getRefText("Ref_RALTEVIABacreCrop", .advPUm2BacreCropID)
                        Select Case .advPUm2BacreCropID
                            Case clsBSN.CropTypes.Wheat, clsBSN.CropTypes.Barley, clsBSN.CropTypes.Oats, clsBSN.CropTypes.TriticaleOrOats, clsBSN.CropTypes.Subclover, clsBSN.CropTypes.Unknown
                            Case clsBSN.CropTypes.Lupins
                                rowDetails7.rowCells(xx).cellValue = Format(.advPUm2LupinYield, "0.##")
                                rowDetails8.rowCells(xx).cellValue = m_dataUtil.getRefText("Ref_RALTEVIASoilLupinHI", .advPUm2LupinHIID)
                            Case clsBSN.CropTypes.Pasture, clsBSN.CropTypes.OversownPasture, clsBSN.CropTypes.SeededPasture, clsBSN.CropTypes.Hay
                                rowDetails9.rowCells(xx).cellValue = .advPUm2PastureProduction & ""
                                rowDetails10.rowCells(xx).cellValue = .advPUm2PastureLegumePercent & ""
                            Case Else
                                'do nothing
                        End Select

                    End With
                End If
            Next
        End If
        ' Every sample with a model fills the cost, interest and loan rows. The price goes to only
        ' one of the two value rows.
        If m_reportParameters.ReportParameter_EconomicAssumptions.Selected Then
            Dim rowAssumptions1 As ReportRow = m_reportRowCollection.addRow("Crop Value ($/t)", False)
            Dim rowAssumptions2 As ReportRow = m_reportRowCollection.addRow("Pasture Value ($/t)", False)
            Dim rowAssumptions3 As ReportRow = m_reportRowCollection.addRow("Nitrogen cost ($/kg)", False)
            Dim rowAssumptions4 As ReportRow = m_reportRowCollection.addRow("Phosphorus cost ($/kg)", False)
            Dim rowAssumptions5 As ReportRow = m_reportRowCollection.addRow("Potassium cost ($/kg)", False)
            Dim rowAssumptions6 As ReportRow = m_reportRowCollection.addRow("Interest Rate (%)", False)
            Dim rowAssumptions7 As ReportRow = m_reportRowCollection.addRow("Period of borrowings (months)", False)
            Dim rowRotationDetils1 As ReportRow = m_reportRowCollection.addRow("Anticipated legume in pasture (%)", False)
            For xx = 0 To m_labTestCt - 1
                le = m_localRecommendation.localRecommendationEvaluationCollection(xx)

                If le.Extra.EvaluationModelCSBPBNSSoil IsNot Nothing Then
                    With le.Extra.EvaluationModelCSBPBNSSoil
                        ' The current crop (advPU0) decides the row. Pasture or hay types put the
                        ' price under Pasture Value and also fill the anticipated legume percent;
                        ' every other crop puts it under Crop Value.
                        Select Case .advPU0BacreCropID
                            Case clsBSN.CropTypes.Pasture, clsBSN.CropTypes.OversownPasture, clsBSN.CropTypes.SeededPasture, clsBSN.CropTypes.Hay
                                rowAssumptions2.rowCells(xx).cellValue = .Price & ""
                                rowRotationDetils1.rowCells(xx).cellValue = .advPU0PastureLegumePercent & ""
                            Case Else
                                rowAssumptions1.rowCells(xx).cellValue = .Price & ""
                        End Select

                        rowAssumptions3.rowCells(xx).cellValue = .NkgCost & ""
                        rowAssumptions4.rowCells(xx).cellValue = .PkgCost & ""
                        rowAssumptions5.rowCells(xx).cellValue = .KkgCost & ""
                        rowAssumptions6.rowCells(xx).cellValue = .InterestRate & ""
                        rowAssumptions7.rowCells(xx).cellValue = le.Extra.EvaluationModelCSBPBNSSoil.LoanMonths & ""
                    End With
                End If
            Next
        End If


        ' Maps each GPS caption to the row created for it here, so all samples that return the
        ' same caption share one row.
        Dim gpsCoordinateRows As New Dictionary(Of String, ReportRow)
        For xx = 0 To m_labTestCt - 1
            Dim gpsValues As Dictionary(Of String, String) = getGpsCoordinates(m_localRecommendation.localRecommendationEvaluationCollection(xx))
            ' Samples with no coordinates are skipped and their cells stay blank.
            If gpsValues.Count = 0 Then Continue For
            ' For example, if sample 0 returns decimal-degree values, the rows GPS Format, GPS
            ' Datum, GPS Latitude and GPS Longitude are added. If sample 1 then returns
            ' easting/northing values, it adds GPS Grid, GPS Northing, GPS Easting and GPS Zone,
            ' and it shares the GPS Format row.
            For Each de As KeyValuePair(Of String, String) In gpsValues
                ' Rows are matched to values by caption. A caption is added as a row the first time
                ' a sample has it, so a sample in another GPS format adds its own rows.
                If Not gpsCoordinateRows.ContainsKey(de.Key) Then gpsCoordinateRows.Add(de.Key, m_reportRowCollection.addRow(de.Key, False))
                gpsCoordinateRows(de.Key).rowCells(xx).cellValue = de.Value
            Next
        Next

    End Sub

    'returns a dictionary of the GPS Values for a particular Lab Test
    Private Function getGpsCoordinates(ByVal localRecommendationEvaluation As localRecommendationEvaluation) As Dictionary(Of String, String)
        ' Returns an empty dictionary when the sample has no LabTest or no usable coordinates,
        ' which makes the caller skip the sample.
        Dim gpsValues As New Dictionary(Of String, String)
        If localRecommendationEvaluation.LabTest IsNot Nothing Then
            Dim datum As GPSDatumItem = Nothing : Dim grid As GPSGridItem = Nothing : Dim gpsFormatItem As GPSFormatItem = Nothing
            GPSHelper.GetGPSCoordinateSystem(localRecommendationEvaluation.LabTest, datum, grid, gpsFormatItem)
            Dim LatitudeGPS As String = "" : Dim LongitudeGPS As String = "" : Dim ZoneGPS As String = ""
            Dim localDB As New SoilMate_LinqDataContext(g_connectionString)
            ' Looks up the prelogged record through the recommendation's
            ' localRecommendationSoilMate link. When that link is Nothing, the query is not run
            ' and dr stays Nothing.
            Dim dr = If(localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate Is Nothing, Nothing, (From x In localDB.LabTestPreloggeds _
                      Where x.LabTestPreloggedID = localRecommendationEvaluation.localRecommendation.localRecommendationSoilMate.LabTestPreloggedID _
                      Select x).FirstOrDefault())
            'Check LabTest for GPS coords; or if blank check Labtest.Prelogged for these coordinates
            If (localRecommendationEvaluation.LabTest.LatitudeGPS IsNot DBNull.Value And localRecommendationEvaluation.LabTest.LongitudeGPS IsNot DBNull.Value) Or (dr IsNot Nothing AndAlso (dr.LatitudeGPS.HasValue.Equals(True) Or dr.LongitudeGPS.HasValue.Equals(True))) Then
                ' Each coordinate prefers the LabTest value. When that value is Nothing or DBNull,
                ' it falls back to the prelogged record's value.
                Dim latitudeValue As Double? = If(localRecommendationEvaluation.LabTest.LatitudeGPS Is Nothing Or localRecommendationEvaluation.LabTest.LatitudeGPS Is DBNull.Value, dr.LatitudeGPS.Value, CDbl(localRecommendationEvaluation.LabTest.LatitudeGPS))
                Dim longitudeValue As Double? = If(localRecommendationEvaluation.LabTest.LongitudeGPS Is Nothing Or localRecommendationEvaluation.LabTest.LongitudeGPS Is DBNull.Value, dr.LongitudeGPS.Value, CDbl(localRecommendationEvaluation.LabTest.LongitudeGPS))
                ' Turns the chosen coordinates into text in the sample's format, writing into the
                ' ByRef strings along with the zone.
                GPSHelper.getGPSValues(latitudeValue, longitudeValue, datum.Datum, grid.Grid, gpsFormatItem.GPSFormat, LatitudeGPS, LongitudeGPS, ZoneGPS)
                ' Repeat samples are found by matching the lab test's barcode to a prelogged
                ' record and reading that record's LabTestGPs rows.
                Try
                    'get repeat samples GPS's
                    Dim preloggedY = (From x In localDB.LabTestPreloggeds Where x.Barcode = localRecommendationEvaluation.LabTest.Barcode Select x.LabTestPreloggedID).FirstOrDefault()
                    Dim result As List(Of LabTestGP) = (From x In localDB.LabTestGPs Where x.LabTestPreloggedID = preloggedY Select x).ToList()
                    If result IsNot Nothing Then
                        ' Each repeat is appended after a semicolon. For example, a latitude of
                        ' "-31.95" with repeats -31.96 and -31.97 becomes "-31.95;-31.96;-31.97",
                        ' and the longitude is built the same way.
                        For Each ltgp As LabTestGP In result
                            LatitudeGPS &= ";" & ltgp.LatitudeGPS
                            LongitudeGPS &= ";" & ltgp.LongitudeGPS
                        Next
                    End If
                    ' An exception while reading repeats is caught and ignored, so the coordinates
                    ' built before it are kept and still returned.
                    localDB = Nothing
                Catch ex As Exception
                End Try
                ' Entries are added only when both coordinate strings are non-blank.
                If Not DataUtil.isBlank(LatitudeGPS) And Not DataUtil.isBlank(LongitudeGPS) Then
                    ' "GPS Format" holds the enum name and is present for every format, so an
                    ' unlisted format returns this one entry only.
                    gpsValues.Add("GPS Format", gpsFormatItem.GPSFormat.ToString)
                    ' The keys double as row captions in SetupDataCollection. Northing and easting
                    ' hold the latitude and longitude outputs, and the zone is included only for
                    ' easting/northing.
                    Select Case gpsFormatItem.GPSFormat
                        Case GPSHelper.GPSFormats.DecimalDegrees
                            'Degrees
                            gpsValues.Add("GPS Datum", datum.ToString)
                            gpsValues.Add("GPS Latitude", LatitudeGPS)
                            gpsValues.Add("GPS Longitude", LongitudeGPS)
                        Case GPSHelper.GPSFormats.EastingNorthing
                            'Easting North
                            gpsValues.Add("GPS Grid", grid.ToString)
                            gpsValues.Add("GPS Northing", LatitudeGPS)
                            gpsValues.Add("GPS Easting", LongitudeGPS)
                            gpsValues.Add("GPS Zone", ZoneGPS)
                    End Select
                End If
            End If
        End If
        ' The dictionary's entry order follows the Add calls above.
        Return gpsValues
    End Function
End Class
