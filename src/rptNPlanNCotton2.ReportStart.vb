' Sets up and fills a cotton nitrogen-plan report when the report starts running, inside the
' ReportStart handler of the partial class. It first fixes the page to A4 portrait and lays out
' the header: the brand picture, up to three dealer images, the title block, and the support text
' along the printable width. It then copies values into the report's text boxes from the
' recommendation, evaluation, soil-sample and nitrogen-model members held by the class. These
' members must be populated before the report runs, because every section reads them directly.
' Finally it hides or retitles the branding according to the current user's licence.
Imports System.IO.File
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.ReportUtil
Imports DorviVo.Crops.BusinessObjects
Imports SoilMate.Recommendation
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class rptNPlanNCotton2
    Inherits ActiveReport3

#Region "Form Variables & Constants"


#End Region

#Region "ActiveX Designer generated code"

    ''' <summary>
    ''' Runs once at report start. The layout steps read Me.PrintWidth, so they must stay after
    ''' SetPrinterMargins. The data steps only assign text, so their order among themselves matters
    ''' only where one text box copies or parses another.
    ''' </summary>
    Private Sub rptNPlanN_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart
        Me.Document.Printer.PrinterName = ""
        Me.Document.Printer.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = PageOrientation.Portrait

        'Brand & OnFarm
        '--------------
        Dim reportImage As Bitmap = GetReportImage(Nothing, False)
        ' When no report image is returned, the brand picture keeps its designer image and is only
        ' made visible.
        If reportImage Is Nothing Then
            Me.picture_Brand.Visible = True
        Else
            Me.picture_Brand.Image = reportImage
            ' Scales the picture so the image fits inside the box without distortion by taking the
            ' smaller of the two ratios, then sets the width to the scaled image width. Example: a
            ' 1 x 2 box and a 100 x 100 image give min(0.01, 0.02) = 0.01, so the width becomes 1.
            Me.picture_Brand.Width = reportImage.Width * Math.Min(Me.picture_Brand.Height / reportImage.Height, Me.picture_Brand.Width / reportImage.Width)
        End If

        ' Everything below that reads PrintWidth uses the value as it stands after this call.
        SetPrinterMargins(Me, -1)

        ' Stretches the rule across the print width and pins the web text to the right edge. The
        ' support text then fills the gap up to the web text.
        lineHoriz.Width = Me.PrintWidth
        text_NMSwww.Left = Me.PrintWidth - text_NMSwww.Width
        text_NMSSupport.Width = text_NMSwww.Left - text_NMSSupport.Left

        'Dealer Images
        '--------------
        Dim dealer_left As Single = 0
        ' dealer_left counts the width reserved at the right for dealer images, one unit per
        ' image. Tracing the three calls: all three images gives 2, only the first two gives 1,
        ' and none gives 0.
        Dim dealer_width As Single = 1
        If setAdviserBitmap(1, Me.imgDealerBitmap1, dealer_left) Then dealer_left = dealer_left + dealer_width
        If setAdviserBitmap(2, Me.imgDealerBitmap2, dealer_left) Then dealer_left = dealer_left + dealer_width
        ' The single-line nested If subtracts one unit only when image 3 is absent and something
        ' was already reserved, so the value never goes below zero.
        If Not setAdviserBitmap(3, Me.imgDealerBitmap3, dealer_left) Then If dealer_left > 0 Then dealer_left = dealer_left - dealer_width

        ' Adds a small gap of 1/28.8 to the reserved width. The same gap separates the title from
        ' the brand picture below.
        dealer_left = dealer_left + 1 / 28.8

        label_ReportTitle.Left = picture_Brand.Left + picture_Brand.Width + 1 / 28.8
        label_Location.Left = label_ReportTitle.Left
        label_Page.Left = label_ReportTitle.Left
        ' leftPos is the room between the title's left edge and the reserved dealer area. Example:
        ' a print width of 7.5, a title left of 2 and a reservation of 2.035 leave 3.465. A title
        ' wider than that pushes the header down.
        Dim leftPos As Single = Me.PrintWidth - label_ReportTitle.Left - dealer_left
        If leftPos < label_ReportTitle.Width Then
            ' The header grows by 1.0, and the lines and the three title-block labels move down by
            ' the same amount so they keep their relative positions.
            Me.PageHeader.Height = Me.PageHeader.Height + 1.0
            Me.Line2.Y2 = Me.Line2.Y2 + 1.0
            Me.lineHoriz.Y1 = Me.lineHoriz.Y1 + 1.0
            Me.lineHoriz.Y2 = Me.lineHoriz.Y2 + 1.0
            Me.label_ReportTitle.Top = Me.label_ReportTitle.Top + 1.0
            Me.label_Location.Top = Me.label_Location.Top + 1.0
            Me.label_Page.Top = Me.label_Page.Top + 1.0
        End If
        'Disclaimer
        '----------
        Me.srptDisclaimer.Width = Me.PrintWidth
        ' The disclaimer subreport is given the current print width so its layout matches this
        ' report's margins.
        Me.srptDisclaimer.Report = New rptDisclaimer(Me.PrintWidth)

        Dim interpretationDate As New Date
        interpretationDate = m_localRecommendation.Recommendation.DateModified
        ' The location label shows today's date, while the interpretation date text below comes
        ' from the recommendation's DateModified.
        label_Location.Text = m_localRecommendationEvaluation.TradingName() + " - " + Now.ToLongDateString() + " - " + m_localRecommendationEvaluation.PaddockName()

        Dim adviser As New SoilMate.Data.Adviser()
        ' Loads the current user's adviser record only to get the work phone shown below.
        adviser.loadDetail(Data.EditModes.Edit, g_currentUserAdviserID)

        Dim labTest As New SoilMate.Data.LabTest(Data.LabTest.ResultSources.SoilMate)
        ' Loads the lab test linked to the soil sample so its analysis date can be shown as the
        ' test date.
        labTest.loadDetail(Data.EditModes.Edit, m_localRecommendationSoilMate.LabTestID)

        text_TradingName.Text = m_localRecommendationEvaluation.TradingName
        text_Paddock.Text = m_localRecommendationEvaluation.PaddockName
        text_Address.Text = m_localRecommendationEvaluation.FarmAddress
        text_Phone.Text = m_localRecommendationEvaluation.FarmPhoneWork
        text_InterpretationDate.Text = interpretationDate.ToLongDateString

        text_AdviserName.Text = g_currentUserAdviserName
        text_AdvisierPhone.Text = adviser.Contact.PhoneWork

        ' LocationID goes through NullableIntToNull before the lookup, so a missing ID is passed
        ' as a null value.
        text_Location.Text = getDBText("Location", Data.DataUtil.NullableIntToNull(m_localRecommendationSoilMate.LocationID), "LocationName")
        text_Description.Text = m_localRecommendation.Recommendation.RecommendationName

        Dim strCrop As String = m_localRecommendationEvaluation.Evaluation.CropText()
        text_Crop.Text = strCrop

        ' With no soil ID, the soil text box keeps its designer text.
        If m_localRecommendationSoilMate.LocationSoilID.HasValue Then
            text_LocationSoil.Text = getDBText("LocationSoil", Data.DataUtil.NullableIntToNull(m_localRecommendationSoilMate.LocationSoilID), "SoilName")
        End If

        text_SampleDate.Text = getDateText(m_localRecommendationSoilMate.SampleDate)
        text_PlantingDate.Text = getShortDateText(m_localRecommendationSoilMate.PlantingDate)
        text_HarvestDate.Text = getShortDateText(m_localRecommendationSoilMate.HarvestDate)
        text_TestDate.Text = getDateText(labTest.AnalysisDate)

        'Depth 1 - Soil Test Sample 
        '---------------------------
        text_S1Barcode.Text = m_localRecommendationSoilMate.Barcode
        text_S1DepthFrom.Text = m_localRecommendationSoilMate.SampleDepthFrom.ToString
        text_S1DepthTo.Text = m_localRecommendationSoilMate.SampleDepthTo.ToString
        text_S1BulkDensity.Text = m_localRecommendationSoilMate.BulkDensity.ToString
        text_S1NO3.Text = getAnalyteValue(EvalModelParameters.NO3_LAB)
        ' MineralNDepth is zero-based, so index 0 holds depth 1. Depth n uses index n - 1
        ' throughout.
        text_MineralN1.Text = CStr(m_evaluationModelSMNPlanNCotton.MineralNDepth(0))

        ' If the NH4 lookup throws, the box is blanked instead of stopping the report.
        Try
            text_S1NH4.Text = getAnalyteValue(EvalModelParameters.NH4_LAB)
        Catch ex As Exception
            text_S1NH4.Text = ""
        End Try

        ' Organic carbon falls back to the sample's NonTestedOrganicC both when the lab value is
        ' blank and when the lookup throws.
        Try
            text_S1OC.Text = getAnalyteValue(EvalModelParameters.OC_LAB)
            If text_S1OC.Text = "" Then text_S1OC.Text = m_localRecommendation.localRecommendationSoilMate.NonTestedOrganicC.ToString
        Catch ex As Exception
            text_S1OC.Text = m_localRecommendation.localRecommendationSoilMate.NonTestedOrganicC.ToString
        End Try

        Try
            ' Reading .Value on a nullable with no value throws. The empty Catch then leaves the
            ' designer text in place.
            text_S1DepthWeighting.Text = CStr(m_localRecommendationSoilMate.DepthWeighting.Value)
        Catch ex As Exception

        End Try


        'Depth 2 - soil Test sample
        '--------------------------
        Dim localRecommendationSoilMateAssociated As localRecommendationSoilMateAssociated
        ' Extra depths come from the associated collection: item k fills depth k + 2 and
        ' MineralNDepth(k + 1). Only the first four items are shown, so at most five depths
        ' appear; further items are ignored.
        If m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 0 Then
            localRecommendationSoilMateAssociated = m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Item(0)
            text_S2Barcode.Text = localRecommendationSoilMateAssociated.Barcode
            text_S2DepthFrom.Text = localRecommendationSoilMateAssociated.SampleDepthFrom.ToString
            text_S2DepthTo.Text = localRecommendationSoilMateAssociated.SampleDepthTo.ToString
            text_S2BulkDensity.Text = localRecommendationSoilMateAssociated.BulkDensity.ToString
            text_S2DepthWeighting.Text = localRecommendationSoilMateAssociated.DepthWeighting.ToString
            text_MineralN2.Text = CStr(m_evaluationModelSMNPlanNCotton.MineralNDepth(1))
            With m_localRecommendationSoilMate
                ' Appending "" turns a Nothing result into an empty string before it is assigned.
                text_S2NO3.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(0), EvalModelParameters.NO3_LAB) & ""
                text_S2NH4.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(0), EvalModelParameters.NH4_LAB) & ""
                text_S2OC.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(0), EvalModelParameters.OC_LAB) & ""
            End With
        End If

        'Depth 3 - soil Test sample
        '--------------------------
        If m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 1 Then
            localRecommendationSoilMateAssociated = m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Item(1)
            text_S3Barcode.Text = localRecommendationSoilMateAssociated.Barcode
            text_S3DepthFrom.Text = localRecommendationSoilMateAssociated.SampleDepthFrom.ToString
            text_S3DepthTo.Text = localRecommendationSoilMateAssociated.SampleDepthTo.ToString
            text_S3BulkDensity.Text = localRecommendationSoilMateAssociated.BulkDensity.ToString
            text_S3DepthWeighting.Text = localRecommendationSoilMateAssociated.DepthWeighting.ToString
            text_MineralN3.Text = CStr(m_evaluationModelSMNPlanNCotton.MineralNDepth(2))
            With m_localRecommendationSoilMate
                text_S3NO3.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(1), EvalModelParameters.NO3_LAB) & ""
                text_S3NH4.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(1), EvalModelParameters.NH4_LAB) & ""
                text_S3OC.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(1), EvalModelParameters.OC_LAB) & ""
            End With
        End If

        'Depth 4 - soil Test sample
        '--------------------------
        If m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 2 Then
            localRecommendationSoilMateAssociated = m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Item(2)
            text_S4Barcode.Text = localRecommendationSoilMateAssociated.Barcode
            text_S4DepthFrom.Text = localRecommendationSoilMateAssociated.SampleDepthFrom.ToString
            text_S4DepthTo.Text = localRecommendationSoilMateAssociated.SampleDepthTo.ToString
            text_S4BulkDensity.Text = localRecommendationSoilMateAssociated.BulkDensity.ToString
            text_S4DepthWeighting.Text = localRecommendationSoilMateAssociated.DepthWeighting.ToString
            text_MineralN4.Text = CStr(m_evaluationModelSMNPlanNCotton.MineralNDepth(3))
            With m_localRecommendationSoilMate
                text_S4NO3.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(2), EvalModelParameters.NO3_LAB) & ""
                text_S4NH4.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(2), EvalModelParameters.NH4_LAB) & ""
                text_S4OC.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(2), EvalModelParameters.OC_LAB) & ""
            End With
        End If

        'Depth 5 - soil Test sample
        '--------------------------
        If m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count > 3 Then
            localRecommendationSoilMateAssociated = m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Item(3)
            text_S5Barcode.Text = localRecommendationSoilMateAssociated.Barcode
            text_S5DepthFrom.Text = localRecommendationSoilMateAssociated.SampleDepthFrom.ToString
            text_S5DepthTo.Text = localRecommendationSoilMateAssociated.SampleDepthTo.ToString
            text_S5BulkDensity.Text = localRecommendationSoilMateAssociated.BulkDensity.ToString
            text_S5DepthWeighting.Text = localRecommendationSoilMateAssociated.DepthWeighting.ToString
            text_MineralN5.Text = CStr(m_evaluationModelSMNPlanNCotton.MineralNDepth(4))
            With m_localRecommendationSoilMate
                text_S5NO3.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(3), EvalModelParameters.NO3_LAB) & ""
                text_S5NH4.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(3), EvalModelParameters.NH4_LAB) & ""
                text_S5OC.Text = getAnalyteValue(.localRecommendationSoilMateAssociatedCollection(3), EvalModelParameters.OC_LAB) & ""
            End With
        End If

        text_TargetYield.Text = m_localRecommendationSoilMate.TargetYield.ToString
        ' The "0" format rounds each model figure to whole kg/ha before the unit is appended.
        text_TargetProtein.Text = m_evaluationModelSMNPlanNCotton.NUptake.ToString("0") & " kg/ha"
        text_TargetProteinLow.Text = m_evaluationModelSMNPlanNCotton.NUptakeLow.ToString("0") & " kg/ha"
        text_TargetProteinHigh.Text = m_evaluationModelSMNPlanNCotton.NUptakeHigh.ToString("0") & " kg/ha"
        text_GND.Text = m_evaluationModelSMNPlanNCotton.NRemoval.ToString("0") & " kg/ha"
        text_SMN.Text = m_evaluationModelSMNPlanNCotton.SMN.ToString("0") & " kg/ha"
        text_RC.Text = m_evaluationModelSMNPlanNCotton.RC.ToString("0") & " kg/ha"
        text_SMC.Text = m_evaluationModelSMNPlanNCotton.SMC.ToString("0") & " kg/ha"
        text_MC.Text = m_evaluationModelSMNPlanNCotton.MC.ToString("0") & " kg/ha"
        ' The total is rounded once from the unrounded parts, so it can differ from the sum of the
        ' displayed parts. Example: 40.4 + 20.3 + 10.2 + 5.4 = 76.3 shows 76, while the shown
        ' parts 40 + 20 + 10 + 5 add to 75.
        Dim testNum As Decimal? = Math.Round((m_evaluationModelSMNPlanNCotton.SMN + m_evaluationModelSMNPlanNCotton.RC + m_evaluationModelSMNPlanNCotton.SMC + m_evaluationModelSMNPlanNCotton.MC), 0)
        text_EstTotalN.Text = Convert.ToDouble(testNum).ToString("0") & " kg/ha"

        ' Low and high yields are shown to one decimal place, and blank when they have no value.
        If m_localRecommendationSoilMate.TargetYieldLow.HasValue Then text_TargetYieldLow.Text = CStr(Math.Round(Convert.ToDouble(m_localRecommendationSoilMate.TargetYieldLow.Value), 1)) & "" Else text_TargetYieldLow.Text = ""
        If m_localRecommendationSoilMate.TargetYieldHigh.HasValue Then text_TargetYieldHigh.Text = CStr(Math.Round(Convert.ToDouble(m_localRecommendationSoilMate.TargetYieldHigh.Value), 1)) & "" Else text_TargetYieldHigh.Text = ""


        ' A nullable with no value gives an empty ToString, so each percentage is written only
        ' when an override exists. Otherwise the box keeps its designer text.
        If m_localRecommendationSoilMate.OverrideNTransferEfficiency.ToString <> "" Then text_EstimatedNTE.Text = m_localRecommendationSoilMate.OverrideNTransferEfficiency & "%"
        If m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow.ToString <> "" Then text_EstimatedNTELow.Text = m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow & "%"
        If m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh.ToString <> "" Then text_EstimatedNTEHigh.Text = m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh & "%"
        Dim SMNPlanNCottonProperties As New List(Of EvalModelPropertyPlus)
        ' The model properties come from the first evaluation in the recommendation's collection.
        ' They feed the P, K and S lookups below.
        SMNPlanNCottonProperties = m_localRecommendation.localRecommendationEvaluationCollection(0).Extra.EvaluationModelSMNPlanNCotton.getProperties
        Dim biologicN As Decimal
        If text_EstimatedNinTopsLow.Text <> "" Then
            ' Removes the "kg/ha" suffix before converting to Decimal. An empty box gives 0.
            biologicN = CType(text_EstimatedNinTopsLow.Text.Replace("kg/ha", ""), Decimal)
        Else : biologicN = 0
        End If

        If text_EstimatedNinTops.Text <> "" Then
            biologicN = CType(text_EstimatedNinTops.Text.Replace("kg/ha", ""), Decimal)
        Else : biologicN = 0
        End If

        If text_EstimatedNinTopsHigh.Text <> "" Then
            biologicN = CType(text_EstimatedNinTopsHigh.Text.Replace("kg/ha", ""), Decimal)
        Else : biologicN = 0
        End If

        text_GNDLow.Text = m_evaluationModelSMNPlanNCotton.NRemovalLow.ToString("0") & " kg/ha"
        text_GNDHigh.Text = m_evaluationModelSMNPlanNCotton.NRemovalHigh.ToString("0") & " kg/ha"

        ' Each nitrogen rate is rounded to a whole number. Any value not above zero is displayed
        ' as 0 kg/ha. Example: -12.6 rounds to -13 and shows "0 kg/ha".
        Dim CNRLow As Decimal? = Math.Round(m_evaluationModelSMNPlanNCotton.CNRLow, 0)
        Dim CNR As Decimal? = Math.Round(m_evaluationModelSMNPlanNCotton.CNR, 0)
        Dim CNRHigh As Decimal? = Math.Round(m_evaluationModelSMNPlanNCotton.CNRHigh, 0)

        If CNR > 0 Then
            text_CNR.Text = CNR.ToString & " kg/ha"
        Else
            text_CNR.Text = "0" & " kg/ha"
        End If

        If CNRLow > 0 Then
            text_CNRLow.Text = CNRLow.ToString & " kg/ha"
        Else
            text_CNRLow.Text = "0" & " kg/ha"
        End If
        If CNRHigh > 0 Then
            text_CNRHigh.Text = CNRHigh.ToString & " kg/ha"
        Else
            text_CNRHigh.Text = "0" & " kg/ha"
        End If

        Dim CNRPre As Decimal? = Nothing
        Dim CNRPreLow As Decimal? = Nothing
        Dim CNRPreHigh As Decimal? = Nothing

        Dim CNRPost As Decimal? = Nothing
        Dim CNRPostLow As Decimal? = Nothing
        Dim CNRPostHigh As Decimal? = Nothing

        ' The pre and post rates follow the same rounding and clamp-to-zero display as the totals
        ' above.
        CNRPre = Math.Round(m_evaluationModelSMNPlanNCotton.CNRPre, 0)
        CNRPreLow = Math.Round(m_evaluationModelSMNPlanNCotton.CNRPreLow, 0)
        CNRPreHigh = Math.Round(m_evaluationModelSMNPlanNCotton.CNRPreHigh, 0)

        If CNRPre > 0 Then
            text_CNRPre.Text = CNRPre.ToString & " kg/ha"
        Else
            text_CNRPre.Text = "0" & " kg/ha"
        End If

        If CNRPreLow > 0 Then
            text_CNRPreLow.Text = CNRPreLow.ToString & " kg/ha"
        Else
            text_CNRPreLow.Text = "0" & " kg/ha"
        End If
        If CNRPreHigh > 0 Then
            text_CNRPreHigh.Text = CNRPreHigh.ToString & " kg/ha"
        Else
            text_CNRPreHigh.Text = "0" & " kg/ha"
        End If

        CNRPost = Math.Round(m_evaluationModelSMNPlanNCotton.CNRPost, 0)
        CNRPostLow = Math.Round(m_evaluationModelSMNPlanNCotton.CNRPostLow, 0)
        CNRPostHigh = Math.Round(m_evaluationModelSMNPlanNCotton.CNRPostHigh, 0)

        If CNRPost > 0 Then
            text_CNRPost.Text = CNRPost.ToString & " kg/ha"
        Else
            text_CNRPost.Text = "0" & " kg/ha"
        End If

        If CNRPostLow > 0 Then
            text_CNRPostLow.Text = CNRPostLow.ToString & " kg/ha"
        Else
            text_CNRPostLow.Text = "0" & " kg/ha"
        End If
        If CNRPostHigh > 0 Then
            text_CNRPostHigh.Text = CNRPostHigh.ToString & " kg/ha"
        Else
            text_CNRPostHigh.Text = "0" & " kg/ha"
        End If


        ' Supply terms have one model value each, so the low and high columns copy the already
        ' formatted middle text.
        text_SMNLow.Text = text_SMN.Text
        text_SMNHigh.Text = text_SMN.Text
        text_RCLow.Text = text_RC.Text
        text_RCHigh.Text = text_RC.Text
        text_SMCLow.Text = text_SMC.Text
        text_SMCHigh.Text = text_SMC.Text
        text_MCLow.Text = text_MC.Text
        text_MCHigh.Text = text_MC.Text

        ' The total likewise uses one figure for all three columns.
        text_EstTotalNLow.Text = text_EstTotalN.Text
        text_EstTotalNHigh.Text = text_EstTotalN.Text

        Try
            ' Each strategy is read by property name and column key ("low", "value", "high"), then
            ' formatted by returnProperRate.
            text_PLow.Text = returnProperRate(getPropertyValue("P Strategy", SMNPlanNCottonProperties, "low"))
            text_P.Text = returnProperRate(getPropertyValue("P Strategy", SMNPlanNCottonProperties, "value"))
            text_PHigh.Text = returnProperRate(getPropertyValue("P Strategy", SMNPlanNCottonProperties, "high"))

            text_KLow.Text = returnProperRate(getPropertyValue("K Strategy", SMNPlanNCottonProperties, "low"))
            text_K.Text = returnProperRate(getPropertyValue("K Strategy", SMNPlanNCottonProperties, "value"))
            text_KHigh.Text = returnProperRate(getPropertyValue("K Strategy", SMNPlanNCottonProperties, "high"))

            ' All three sulphur columns use the "value" entry.
            text_SLow.Text = returnProperRate(getPropertyValue("S Rate", SMNPlanNCottonProperties, "value"))
            text_S.Text = returnProperRate(getPropertyValue("S Rate", SMNPlanNCottonProperties, "value"))
            text_SHigh.Text = returnProperRate(getPropertyValue("S Rate", SMNPlanNCottonProperties, "value"))
        Catch ex As Exception

        End Try
        ' The comments box is widened to reach the right edge of the printable area.
        text_Comments.Width = Me.PrintWidth - text_Comments.Left
        Dim commentsBB As String = ""

        ' Every "[" is preceded by two line breaks, so each bracketed section starts a new
        ' paragraph. Example: "A[B]" becomes "A", a blank line, then "[B]".
        text_Comments.Text = Strings.Replace(m_localRecommendationSoilMate.Comments, "[", vbNewLine & vbNewLine & "[")

        'LabMate MKIII Changes
        If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11 Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or g_currentUserLicenceDetail.ShowLabMatePlus Or g_currentUserLicenceDetail.ShowLabMate Then
            picture_NMS.Visible = False
            text_NMSSupport.Visible = False
            text_NMSwww.Visible = False
            ' LabMatePlus is tested first, so it wins when both flags are set.
            If g_currentUserLicenceDetail.ShowLabMatePlus Then
                label_ReportTitle.Text = "LabMatePlus CotNPlan Report"
            ElseIf g_currentUserLicenceDetail.ShowLabMate Then
                label_ReportTitle.Text = "LabMate CotNPlan Report"
            End If
            picture_Brand.Visible = False
        End If

    End Sub

#End Region

End Class
