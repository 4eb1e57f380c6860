' Prepares an A4 portrait report when it starts: it lays out the header, fills farm, paddock, lab
' and sample text boxes, and writes nitrogen budget figures in low, middle and high columns.
' Everything runs inside the single ReportStart handler. That handler reads member fields of the
' partial class (m_localRecommendation, m_localRecommendationEvaluation,
' m_localRecommendationSoilMate and m_evaluationModelSMNPlanNGrain) together with globals for the
' current user and licence. It then writes straight into the report's controls. Layout steps
' depend on PrintWidth and on picture_Brand's width, so margins and the brand image are set up
' before anything is positioned against them.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Data.SqlClient

Partial Public Class rptNPlanNGrain2
    Inherits DataDynamics.ActiveReports.ActiveReport3
    'REPORT SUBROUTINES

#Region " Event Handlers "
    ''' <summary>
    ''' Runs once as the report starts, before any section is rendered. Every m_local... field and
    ''' m_evaluationModelSMNPlanNGrain is dereferenced without a null check, so all of them must
    ''' already be assigned when the report is run.
    ''' </summary>
    Private Sub rptNPlanN_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        'configure page size and orientation
        Me.Document.Printer.PrinterName = ""
        ' Paper size and orientation are set before the margins and before any PrintWidth-based
        ' positioning below, because those widths follow from the page settings.
        Me.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        '***************
        'set report image
        Dim bm As System.Drawing.Bitmap = modReportUtils.GetReportImage(Nothing, False)
        If bm Is Nothing Then
            Me.picture_Brand.Visible = True
        Else
            Me.picture_Brand.Image = bm
            ' Scales the picture to fit its box while keeping the aspect ratio, and changes only
            ' the width. For example, a 200x200 bitmap in a box 1 high and 2 wide gives Min(1/200,
            ' 2/200) = 0.005, so the width becomes 200 * 0.005 = 1.
            Me.picture_Brand.Width = bm.Width * Math.Min(Me.picture_Brand.Height / bm.Height, Me.picture_Brand.Width / bm.Width)
        End If


        'set print margins
        modMain.SetPrinterMargins(Me, -1)

        'set main line length   ( page margins are Auto adjusted)
        Me.lineHoriz.Width = Me.PrintWidth
        ' Right-aligns text_NMSwww to the printable edge, and the support text then fills the gap
        ' to its left. For example, PrintWidth 7.5 with text_NMSwww 2 wide puts its Left at 5.5;
        ' with the support text at Left 0.5, its width becomes 5.
        Me.text_NMSwww.Left = Me.PrintWidth - Me.text_NMSwww.Width
        Me.text_QUASARENSupport.Width = Me.text_NMSwww.Left - Me.text_QUASARENSupport.Left

        '**********
        Dim iWidth As Single = 0      'running total of image widths
        ' Each adviser image that setAdviserBitmap reports as placed adds cWidth to the running
        ' total, which is used below to reserve space on the right of the title.
        Dim cWidth As Single = 1    'width of image + space between next image

        If Me.setAdviserBitmap(1, Me.imgDealerBitmap1, iWidth) Then
            iWidth += cWidth
        End If

        If Me.setAdviserBitmap(2, Me.imgDealerBitmap2, iWidth) Then
            iWidth += cWidth
        End If

        ' When the third image is not placed, the gap added after the last placed image is taken
        ' back off. Counting only the additions made here: first and second placed, third not,
        ' gives 0 → 1 → 2 → 1.
        If Not Me.setAdviserBitmap(3, Me.imgDealerBitmap3, iWidth) Then
            If iWidth > 0 Then
                iWidth = iWidth - cWidth
            End If
        End If

        'offset January 2021
        Const iOffset As Single = 0.034722224F
        ' The same offset is used again below as the gap between the brand picture and the title.
        iWidth = iWidth + iOffset

        'shift title text to right of image

        Me.label_ReportTitle.Left = Me.picture_Brand.Left + Me.picture_Brand.Width + iOffset

        ' The location and page labels share the title's left edge, so they move with it whenever
        ' the brand image width changes.
        Me.label_Location.Left = Me.label_ReportTitle.Left
        Me.label_Page.Left = Me.label_ReportTitle.Left

        'if title would overlap image then introduce vertical offset for title text & line
        If (PrintWidth - Me.label_ReportTitle.Left - iWidth) < Me.label_ReportTitle.Width Then
            Me.PageHeader.Height = Me.PageHeader.Height + 1
            Me.Line2.Y2 = Me.Line2.Y2 + 1
            Me.lineHoriz.Y1 = Me.lineHoriz.Y1 + 1
            Me.lineHoriz.Y2 = Me.lineHoriz.Y2 + 1
            Me.label_ReportTitle.Top = Me.label_ReportTitle.Top + 1
            Me.label_Location.Top = Me.label_Location.Top + 1
            Me.label_Page.Top = Me.label_Page.Top + 1

        End If

        '******
        Dim dtmInterpretation As Date = CType(Me.m_localRecommendation.Recommendation.DateModified, Date)
        ' Shows today's date, not the interpretation date, between the trading name and the
        ' paddock name.
        Me.label_Location.Text = Me.m_localRecommendationEvaluation.TradingName & " - " & Now.ToLongDateString & " - " & Me.m_localRecommendationEvaluation.PaddockName


        '****************
        'ADVISOR

        'find the adviser record for the "currently logged in" advisor - get all details
        Dim adviser As New Data.Adviser
        ' The adviser record is loaded only for its work phone. The adviser name shown comes from
        ' the g_currentUserAdviserName global instead.
        adviser.loadDetail(Data.EditModes.Edit, g_currentUserAdviserID)

        '****************

        'LAB

        Dim lab As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
        ' The lab test is loaded only to supply AnalysisDate for the test date box.
        lab.loadDetail(Data.EditModes.Edit, Me.m_localRecommendationSoilMate.LabTestID)

        '****************
        Me.text_TradingName.Text = Me.m_localRecommendationEvaluation.TradingName
        Me.text_Paddock.Text = Me.m_localRecommendationEvaluation.PaddockName
        Me.text_Address.Text = Me.m_localRecommendationEvaluation.FarmAddress
        Me.text_Phone.Text = Me.m_localRecommendationEvaluation.FarmPhoneWork
        Me.text_InterpretationDate.Text = dtmInterpretation.ToLongDateString
        Me.text_AdviserName.Text = g_currentUserAdviserName
        Me.text_AdvisierPhone.Text = adviser.Contact.PhoneWork
        Me.text_Location.Text = Me.getDBText("Location", Data.DataUtil.NullableIntToNull( Me.m_localRecommendationSoilMate.LocationID), "LocationName")
        Me.text_Description.Text = Me.m_localRecommendation.Recommendation.RecommendationName
        Me.text_Crop.Text = Me.m_localRecommendationEvaluation.Evaluation.CropText
        ' When LocationSoilID is Nothing, the lookup is skipped and text_LocationSoil keeps its
        ' design-time text.
        If Not m_localRecommendationSoilMate.LocationSoilID Is Nothing Then

            text_LocationSoil.Text = getDBText("LocationSoil", Data.DataUtil.NullableIntToNull(m_localRecommendationSoilMate.LocationSoilID), "SoilName")
        End If
        ''********
        Me.text_SampleDate.Text = Me.getDateText(Me.m_localRecommendationSoilMate.SampleDate)
        ' Planting and harvest dates use the short-date helper, while the sample and test dates
        ' use getDateText.
        Me.text_PlantingDate.Text = Me.getShortDateText(Me.m_localRecommendationSoilMate.PlantingDate)
        Me.text_HarvestDate.Text = Me.getShortDateText(Me.m_localRecommendationSoilMate.HarvestDate)
        Me.text_TestDate.Text = Me.getDateText(lab.AnalysisDate)
        Me.text_S1Barcode.Text = m_localRecommendationSoilMate.Barcode
        ' Concatenating with "" turns the depth and density values into text for the text boxes.
        Me.text_S1DepthFrom.Text = Me.m_localRecommendationSoilMate.SampleDepthFrom & ""
        Me.text_S1DepthTo.Text = Me.m_localRecommendationSoilMate.SampleDepthTo & ""
        Me.text_S1BulkDensity.Text = Me.m_localRecommendationSoilMate.BulkDensity & ""
        ' The first-sample NO3 lookup is not wrapped in Try, unlike NH4 and OC below, so an
        ' exception from it ends the handler.
        Me.text_S1NO3.Text = Me.getAnalyteValue(Recommendation.EvalModelParameters.NO3_LAB)
        'Target Oil For Canola
        If Me.m_localRecommendationEvaluation.Evaluation.CropID = GRAIN_CROP_TYPE.Canola Then
            Me.lblTargetOil.Visible = True
            Me.text_TargetOilLow.Visible = True
            Me.text_TargetOil.Visible = True
            Me.text_TargetOilHigh.Visible = True
            Me.text_TargetOilLow.Text = Format$(Me.m_localRecommendationSoilMate.targetOilLow, "#,##0.0")
            Me.text_TargetOil.Text = Format$(Me.m_localRecommendationSoilMate.targetOil, "#,##0.0")
            Me.text_TargetOilHigh.Text = Format$(Me.m_localRecommendationSoilMate.targetOilHigh, "#,##0.0")
        Else
            Me.lblTargetOil.Visible = False
            Me.text_TargetOilLow.Visible = False
            Me.text_TargetOil.Visible = False
            Me.text_TargetOilHigh.Visible = False
        End If
        Try
            ' If NH4 lookup throws, the box is blanked rather than left with design text.
            Me.text_S1NH4.Text = Me.getAnalyteValue(Recommendation.EvalModelParameters.NH4_LAB)
        Catch ex As Exception
            Me.text_S1NH4.Text = ""
        End Try
        Try
            ' Organic carbon falls back to NonTestedOrganicC when the lab lookup throws. It is
            ' tried once more below if the lookup returned an empty string, and a failure of that
            ' second attempt is ignored.
            Me.text_S1OC.Text = Me.getAnalyteValue(Recommendation.EvalModelParameters.OC_LAB)
        Catch ex As Exception
            Me.text_S1OC.Text = Me.m_localRecommendation.localRecommendationSoilMate.NonTestedOrganicC.ToString

        End Try
        If Me.text_S1OC.Text = "" Then
            Try
                Me.text_S1OC.Text = Me.m_localRecommendation.localRecommendationSoilMate.NonTestedOrganicC.ToString
            Catch ex As Exception


            End Try
        End If

        Try
            ' Math.Round with 0 digits uses banker's rounding by default, so 12.5 shows as 12 and
            ' 13.5 as 14. If MineralNDepth has no entry at this index, the exception is swallowed
            ' and the box keeps its design text.
            Me.text_MineralN1.Text = Math.Round(Me.m_evaluationModelSMNPlanNGrain.MineralNDepth(0), 0)
        Catch ex As Exception

        End Try
        Me.text_S1DepthWeighting.Text = Me.m_localRecommendationSoilMate.DepthWeighting

        'second sample if present
        If Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 0 Then
            With Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection(0)
                Me.text_S2Barcode.Text = .Barcode
                Me.text_S2DepthFrom.Text = .SampleDepthFrom & ""
                Me.text_S2DepthTo.Text = .SampleDepthTo & ""
                Me.text_S2BulkDensity.Text = .BulkDensity & ""
                Me.text_S2DepthWeighting.Text = .DepthWeighting & ""
            End With
            With Me.m_localRecommendationSoilMate
                ' For associated samples the two-argument getAnalyteValue is used, and none of
                ' these calls is wrapped in Try.
                Me.text_S2NO3.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(0), Recommendation.EvalModelParameters.NO3_LAB) & ""
                Me.text_S2NH4.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(0), Recommendation.EvalModelParameters.NH4_LAB) & ""
                Me.text_S2OC.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(0), Recommendation.EvalModelParameters.OC_LAB) & ""
            End With
            Try
                Me.text_MineralN2.Text = Math.Round(Me.m_evaluationModelSMNPlanNGrain.MineralNDepth(1), 0)

            Catch ex As Exception

            End Try
        End If

        'third sample if present
        If Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 1 Then
            With Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection(1)
                Me.text_S3Barcode.Text = .Barcode
                Me.text_S3DepthFrom.Text = .SampleDepthFrom & ""
                Me.text_S3DepthTo.Text = .SampleDepthTo & ""
                Me.text_S3BulkDensity.Text = .BulkDensity & ""
                Me.text_S3DepthWeighting.Text = .DepthWeighting & ""
            End With
            With Me.m_localRecommendationSoilMate
                Me.text_S3NO3.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(1), Recommendation.EvalModelParameters.NO3_LAB) & ""
                Me.text_S3NH4.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(1), Recommendation.EvalModelParameters.NH4_LAB) & ""
                Me.text_S3OC.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(1), Recommendation.EvalModelParameters.OC_LAB) & ""
            End With
            Try
                Me.text_MineralN3.Text = Math.Round(Me.m_evaluationModelSMNPlanNGrain.MineralNDepth(2), 0)
            Catch ex As Exception

            End Try
        End If

        'fourth sample if present
        If Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 2 Then
            With Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection(2)
                Me.text_S4Barcode.Text = .Barcode
                Me.text_S4DepthFrom.Text = .SampleDepthFrom & ""
                Me.text_S4DepthTo.Text = .SampleDepthTo & ""
                Me.text_S4BulkDensity.Text = .BulkDensity & ""
                Me.text_S4DepthWeighting.Text = .DepthWeighting & ""
            End With
            With Me.m_localRecommendationSoilMate
                Me.text_S4NO3.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(2), Recommendation.EvalModelParameters.NO3_LAB) & ""
                Me.text_S4NH4.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(2), Recommendation.EvalModelParameters.NH4_LAB) & ""
                Me.text_S4OC.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(2), Recommendation.EvalModelParameters.OC_LAB) & ""
            End With
            Try
                Me.text_MineralN4.Text = Math.Round(Me.m_evaluationModelSMNPlanNGrain.MineralNDepth(3), 0)
            Catch ex As Exception

            End Try
        End If

        'fifth sample if present
        If Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 3 Then
            With Me.m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection(3)
                Me.text_S5Barcode.Text = .Barcode
                Me.text_S5DepthFrom.Text = .SampleDepthFrom & ""
                Me.text_S5DepthTo.Text = .SampleDepthTo & ""
                Me.text_S5BulkDensity.Text = .BulkDensity & ""
                Me.text_S5DepthWeighting.Text = .DepthWeighting & ""
            End With
            With Me.m_localRecommendationSoilMate
                Me.text_S5NO3.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(3), Recommendation.EvalModelParameters.NO3_LAB) & ""
                Me.text_S5NH4.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(3), Recommendation.EvalModelParameters.NH4_LAB) & ""
                Me.text_S5OC.Text = Me.getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(3), Recommendation.EvalModelParameters.OC_LAB) & ""
            End With
            Try
                Me.text_MineralN5.Text = Math.Round(Me.m_evaluationModelSMNPlanNGrain.MineralNDepth(4), 0)
            Catch ex As Exception

            End Try
        End If

        '**************************
        Me.text_TargetYield.Text = Format$(Me.m_localRecommendationSoilMate.TargetYield, "#,##0.0") & ""
        Me.text_TargetProtein.Text = Format$(Me.m_localRecommendationSoilMate.TargetProtein, "#,##0.0") & ""

        ' The "0" format drops decimals, so each budget figure is shown as a whole number of
        ' kg/ha.
        Me.text_GND.Text = Me.m_evaluationModelSMNPlanNGrain.GND.ToString("0") & " kg/ha"
        Me.text_CND.Text = Me.m_evaluationModelSMNPlanNGrain.CND.ToString("0") & " kg/ha"
        Me.text_SMN.Text = Me.m_evaluationModelSMNPlanNGrain.SMN.ToString("0") & " kg/ha"
        Me.text_RC.Text = Me.m_evaluationModelSMNPlanNGrain.RC.ToString("0") & " kg/ha"
        Me.text_SMC.Text = Me.m_evaluationModelSMNPlanNGrain.SMC.ToString("0") & " kg/ha"
        Me.text_MC.Text = Me.m_evaluationModelSMNPlanNGrain.MC.ToString("0") & " kg/ha"
        Dim tempEstTotalN As Decimal?
        ' The total is rounded once from the unrounded parts, so it can differ from the sum of the
        ' displayed figures. For example, 10.4 + 10.4 + 10.4 + 0 = 31.2 shows as 31, while the
        ' boxes show 10, 10, 10 and 0.
        tempEstTotalN = Math.Round(Me.m_evaluationModelSMNPlanNGrain.SMN + Me.m_evaluationModelSMNPlanNGrain.RC + Me.m_evaluationModelSMNPlanNGrain.SMC + Me.m_evaluationModelSMNPlanNGrain.MC, 0)
        Me.text_EstTotalN.Text = Convert.ToDouble(tempEstTotalN).ToString("0") & " kg/ha"
        '*******************
        Dim tempNEstInTops As Decimal
        Dim NRequiredLow As Nullable(Of Decimal)
        Dim NRequired As Nullable(Of Decimal)
        Dim NRequiredHigh As Nullable(Of Decimal)

        '*******************
        If Not Me.m_localRecommendationSoilMate.TargetYieldLow Is Nothing Then
            ' Yield bounds are formatted to one decimal. Protein bounds below use default
            ' number-to-text conversion instead, so 12 shows as "12", not "12.0".
            Me.text_TargetYieldLow.Text = Format$(Math.Round(Convert.ToDouble(Me.m_localRecommendationSoilMate.TargetYieldLow), 1), "#,##0.0") & ""
        Else
            Me.text_TargetYieldLow.Text = ""
        End If

        If Not Me.m_localRecommendationSoilMate.TargetYieldHigh Is Nothing Then
            Me.text_TargetYieldHigh.Text = Format$(Math.Round(Convert.ToDouble(Me.m_localRecommendationSoilMate.TargetYieldHigh), 1), "#,##0.0") & ""
        Else
            Me.text_TargetYieldHigh.Text = ""
        End If

        If Not Me.m_localRecommendationSoilMate.TargetProteinLow Is Nothing Then
            Me.text_TargetProteinLow.Text = Math.Round(Convert.ToDouble(Me.m_localRecommendationSoilMate.TargetProteinLow), 1) & ""
        Else
            Me.text_TargetProteinLow.Text = ""
        End If

        If Not Me.m_localRecommendationSoilMate.TargetProteinHigh Is Nothing Then
            Me.text_TargetProteinHigh.Text = Math.Round(Convert.ToDouble(Me.m_localRecommendationSoilMate.TargetProteinHigh), 1) & ""
        Else
            Me.text_TargetProteinHigh.Text = ""
        End If

        ' A Nullable with no value gives "" from ToString, so an unset override leaves the NTE box
        ' at its design text.
        If Not Me.m_localRecommendationSoilMate.OverrideNTransferEfficiency.ToString = "" Then
            Me.text_EstimatedNTE.Text = Format$(Me.m_localRecommendationSoilMate.OverrideNTransferEfficiency, "#,##0.0") & "%"
        End If

        If Not Me.m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow.ToString = "" Then
            Me.text_EstimatedNTELow.Text = Format$(Me.m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow, "#,##0.0") & "%"
        End If

        If Not Me.m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh.ToString = "" Then
            Me.text_EstimatedNTEHigh.Text = Format$(Me.m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh, "#,##0.0") & "%"
        End If

        Dim properties As New List(Of EvalModelPropertyPlus)
        ' The property list comes from the first evaluation's Extra model, and getProperties is
        ' called with False.
        properties = Me.m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.EvaluationModelSMNPlanNGrain.getProperties(False)

        ' Values are looked up by display name and by which column ("low", "value", "high") is
        ' wanted. The text returned is parsed again below.
        Me.text_EstimatedNinTopsLow.Text = Me.getPropertyValue("Estimated N in Tops", properties, "low")
        Me.text_EstimatedNinTops.Text = Me.getPropertyValue("Estimated N in Tops", properties, "value")
        Me.text_EstimatedNinTopsHigh.Text = Me.getPropertyValue("Estimated N in Tops", properties, "high")

        tempNEstInTops = 0
        If (Me.text_EstimatedNinTopsLow.Text <> "") Then
            ' The "kg/ha" unit is stripped before CDec, so "120 kg/ha" parses as 120. An empty box
            ' counts as 0, which makes the required N equal the rounded CND figure.
            tempNEstInTops = CDec(Me.text_EstimatedNinTopsLow.Text.Replace("kg/ha", ""))
        Else
            tempNEstInTops = 0
        End If
        ' Required N is the CND figure minus estimated N in tops. For example, CNDLow 150 with
        ' tops 120 gives 30. tempNEstInTops is reset before each of the three columns, so no
        ' column reuses another's value.
        NRequiredLow = Math.Round(Me.m_evaluationModelSMNPlanNGrain.CNDLow - tempNEstInTops, 0)
        Me.text_NRequiredLow.Text = NRequiredLow

        If (Me.text_EstimatedNinTops.Text <> "") Then
            tempNEstInTops = CDec(Me.text_EstimatedNinTops.Text.Replace("kg/ha", ""))
        Else
            tempNEstInTops = 0
        End If
        NRequired = Math.Round(Me.m_evaluationModelSMNPlanNGrain.CND - tempNEstInTops, 0)
        Me.text_NRequired.Text = NRequired

        If (Me.text_EstimatedNinTopsHigh.Text <> "") Then
            tempNEstInTops = CDec(Me.text_EstimatedNinTopsHigh.Text.Replace("kg/ha", ""))
        Else
            tempNEstInTops = 0
        End If
        NRequiredHigh = Math.Round(Me.m_evaluationModelSMNPlanNGrain.CNDHigh - tempNEstInTops, 0)
        Me.text_NRequiredHigh.Text = NRequiredHigh

        '*******************
        Me.text_GNDLow.Text = Me.m_evaluationModelSMNPlanNGrain.GNDLow.ToString("0") & " kg/ha"
        Me.text_GNDHigh.Text = Me.m_evaluationModelSMNPlanNGrain.GNDHigh.ToString("0") & " kg/ha"
        Me.text_CNDLow.Text = Me.m_evaluationModelSMNPlanNGrain.CNDLow.ToString("0") & " kg/ha"
        Me.text_CNDHigh.Text = Me.m_evaluationModelSMNPlanNGrain.CNDHigh.ToString("0") & " kg/ha"

        '*********************
        Dim GNDLow As Decimal? = 0
        Dim GND As Decimal? = 0
        Dim GNDHigh As Decimal? = 0

        GNDLow = Math.Round(Convert.ToDouble(NRequiredLow - tempEstTotalN), 0)
        GND = Math.Round(Convert.ToDouble(NRequired - tempEstTotalN), 0)
        GNDHigh = Math.Round(Convert.ToDouble(NRequiredHigh - tempEstTotalN), 0)

        ' Zero and negative CNR values are shown as "0 kg/ha", so −12.4 displays as 0, not −12.
        If Me.m_evaluationModelSMNPlanNGrain.CNR > 0 Then
            Me.text_CNR.Text = Me.m_evaluationModelSMNPlanNGrain.CNR.ToString("0") & " kg/ha"
        Else
            Me.text_CNR.Text = "0 kg/ha"
        End If

        If Me.m_evaluationModelSMNPlanNGrain.CNRLow > 0 Then
            Me.text_CNRLow.Text = Me.m_evaluationModelSMNPlanNGrain.CNRLow.ToString("0") & " kg/ha"
        Else
            Me.text_CNRLow.Text = "0 kg/ha"
        End If

        If Me.m_evaluationModelSMNPlanNGrain.CNRHigh > 0 Then
            Me.text_CNRHigh.Text = Me.m_evaluationModelSMNPlanNGrain.CNRHigh.ToString("0") & " kg/ha"
        Else
            Me.text_CNRHigh.Text = "0 kg/ha"
        End If


        Me.text_GrowthStage.Text = Me.m_evaluationModelSMNPlanNGrain.GrowthStage
        'set Low and High Varialbe same as Value
        Me.text_SMNLow.Text = text_SMN.Text
        Me.text_SMNHigh.Text = text_SMN.Text

        Me.text_RCLow.Text = text_RC.Text
        Me.text_RCHigh.Text = text_RC.Text

        Me.text_SMCLow.Text = text_SMC.Text
        Me.text_SMCHigh.Text = text_SMC.Text

        Me.text_MCLow.Text = text_MC.Text
        Me.text_MCHigh.Text = text_MC.Text

        Me.text_EstTotalNLow.Text = text_EstTotalN.Text
        Me.text_EstTotalNHigh.Text = text_EstTotalN.Text

        '******************************
        Me.text_Comments.Width = Me.PrintWidth - Me.text_Comments.Left   'adjust comments box width to page width
        Dim comments = ""

        ' A blank line is inserted before every "[" so each bracketed section starts a new
        ' paragraph. For example, "a[b]c[d]" becomes "a", a blank line, "[b]c", a blank line,
        ' "[d]".
        Me.text_Comments.Text = Replace(Me.m_localRecommendationSoilMate.Comments, "[", vbCrLf & vbCrLf & "[")

        'LabMate Sector
        If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11 Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or g_currentUserLicenceDetail.ShowLabMatePlus() = True Or g_currentUserLicenceDetail.ShowLabMate() = True Then
            Me.picture_QUASAREN.Visible = False
            Me.text_QUASARENSupport.Visible = False
            Me.text_NMSwww.Visible = False

            ' The title changes only when one of the two licence flags is set; the plus variant
            ' wins when both are. A match on enterprise ID alone leaves the design-time title, and
            ' the title's Left is not recomputed after the brand picture is hidden.
            If g_currentUserLicenceDetail.ShowLabMatePlus() Then
                Me.label_ReportTitle.Text = "LabMatePlus GraiNPlan Report"
            ElseIf g_currentUserLicenceDetail.ShowLabMate() Then
                Me.label_ReportTitle.Text = "LabMate GraiNPlan Report"
            End If
            Me.picture_Brand.Visible = False

        End If


    End Sub
#End Region

End Class
