' Lays out and fills the LimeMate report's page header, soil and lime result fields and subreports
' when the report starts, on A4 portrait. The brand picture is sized first. Up to three adviser
' bitmaps are then placed right-to-left from the right margin through setAdviserBitmap, which
' keeps a shared running width. That width decides whether the title fits beside them or the
' header must grow. Values come from the recommendation and soil-amendment model fields, and
' nullable numbers go through PropertyValue so that missing results print as "-". Licence settings
' can finally hide the support branding and change the title.
Partial Public Class rptLimeMate
    Inherits DataDynamics.ActiveReports.ActiveReport3


    Private Sub rptLimeMate_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Me.Document.Printer.PrinterName = ""
        Me.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Dim bm As Bitmap = modReportUtils.GetReportImage(Nothing, False)
        If bm Is Nothing Then
            ' With no bitmap the brand picture stays visible with whatever image it was designed
            ' with.
            Me.picture_Brand.Visible = True
        Else
            Me.picture_Brand.Image = bm
            ' Keeps the height and scales the width by the smaller fit ratio. For a 2 x 0.5 box
            ' and a 200 x 100 bitmap, min(0.5/100, 2/400) = 0.005, so the width becomes 1.
            Me.picture_Brand.Width = bm.Width * Math.Min(Me.picture_Brand.Height / bm.Height, Me.picture_Brand.Width / bm.Width)
        End If

        Dim _image3_1_Width As Single
        Dim _Width As Single

        modMain.SetPrinterMargins(Me, 15)
        ' Makes the rule end as far from the right margin as it starts from the left.
        Me.lineHoriz.X2 = Me.PrintWidth - Me.lineHoriz.X1

        Me.PageFooter1.Visible = g_currentUserLicenceDetail.licenceAdviser.ShowSMEA

        Me.text_NMSwww.Left = lineHoriz.X2 - Me.text_NMSwww.Width
        Me.text_QUASARENSupport.Width = Me.text_NMSwww.Left - Me.text_QUASARENSupport.Left

        _image3_1_Width = 0
        _Width = 0.25
        ' A 0.25 gap follows each placed bitmap. If images 1 and 2 (widths 1 and 0.5) are placed
        ' and image 3 is not, the total is 1+0.25+0.5+0.25 = 2.0. The trailing gap is then removed
        ' to give 1.75, and 50/1440 more is added.
        If setAdviserBitmap(1, Me.imgDealerBitmap1, _image3_1_Width) Then _image3_1_Width += _Width
        If setAdviserBitmap(2, Me.imgDealerBitmap2, _image3_1_Width) Then _image3_1_Width += _Width
        If Not setAdviserBitmap(3, Me.imgDealerBitmap3, _image3_1_Width) Then
            If _image3_1_Width > 0 Then _image3_1_Width -= _Width
        End If
        _image3_1_Width += 50 / 1440

        Me.label_ReportTitle.Left = Me.picture_Brand.Left + Me.picture_Brand.Width + 50 / 1440
        Me.label_Location.Left = Me.label_ReportTitle.Left
        Me.ReportInfo_PageDetail.Left = Me.label_ReportTitle.Left


        ' If the title cannot fit between its left edge and the adviser bitmaps, the header grows
        ' by one unit and every element below the title's row moves down by the same amount.
        If Me.PrintWidth - Me.label_ReportTitle.Left - _image3_1_Width < Me.label_ReportTitle.Width Then
            Me.PageHeader1.Height += 1
            Me.Line2.Y2 += 1
            Me.lineHoriz.Y1 += 1
            Me.lineHoriz.Y2 += 1
            Me.label_ReportTitle.Top += 1
            Me.label_Location.Top += 1
            Me.ReportInfo_PageDetail.Top += 1
        End If

        Me.text_Comments.Width = Me.PrintWidth
        Me.subreport_LimeMateProduct.Width = Me.PrintWidth
        Me.subreport_LimeMateProduct.Report = New rptLimeMateProduct(m_localRecommendationEvaluationCollection, m_scenario, Me.PrintWidth - 15 / 3600)

        Me.subreport_Disclaimer.Width = Me.PrintWidth
        Me.subreport_Disclaimer.Report = New rptDisclaimer(Me.PrintWidth)

        ' The interpretation date is the recommendation's last modification, while the location
        ' line shows today's date.
        Dim _Date As Date = Me.m_localRecommendation.Recommendation.DateModified

        Me.label_Location.Text = m_localRecommendationEvaluation.TradingName & " - " & Now.ToLongDateString & " - " & m_localRecommendationEvaluation.PaddockName
        Dim _adviser As New Data.Adviser
        ' Loaded only to supply the adviser's work phone below.
        _adviser.loadDetail(Data.EditModes.Edit, g_currentUserAdviserID)

        Me.text_TradingName.Text = m_localRecommendationEvaluation.TradingName
        Me.text_Paddock.Text = m_localRecommendationEvaluation.PaddockName
        Me.text_Address.Text = m_localRecommendationEvaluation.FarmAddress
        Me.text_Phone.Text = m_localRecommendationEvaluation.FarmPhoneWork

        Me.text_InterpretationDate.Text = _Date.ToLongDateString
        Me.text_AdviserName.Text = g_currentUserAdviserName
        Me.text_AdvisierPhone.Text = _adviser.Contact.PhoneWork

        Me.text_LimeMate_Depth.Text = m_localRecommendationSoilMate.SampleDepthTo.Value
        text_LimeMate_TargetpH.Text = m_localRecommendationSoilMate.getTargetpH.ToString("0.0")
        Me.label_LimeMate_TargetpH.Text = "Soil pH (target " & Me.m_localRecommendationSoilMate.getUsepHCaCl2Text & "):"

        Me.text_SodiCalc_SoilpH_CaCl2.Text = PropertyValue(Me.m_evaluationModelSMSoilAmendments.AnalyteResultpH_CaCl2, "0.0")
        Me.text_SodiCalc_SoilpH_H2O.Text = PropertyValue(Me.m_evaluationModelSMSoilAmendments.AnalyteResultpH_H2O, "0.0")

        Me.text_LimeMate_OC.Text = PropertyValue(Me.m_evaluationModelSMSoilAmendments.getOCPcnt, "0.00")
        Me.text_LimeMate_SoilTexture.Text = Me.m_evaluationModelSMSoilAmendments.SoilTextureText
        ' Without a soil texture there is no clay value, so the field falls back to "-".
        If Me.m_evaluationModelSMSoilAmendments.SoilTexture Is Nothing Then
            Me.text_LimeMate_Clay.Text = PropertyValue(Nothing, "0.00")
        Else
            Me.text_LimeMate_Clay.Text = PropertyValue(Me.m_evaluationModelSMSoilAmendments.SoilTexture.ClayPercent, "0.00")
        End If
        Me.text_LimeMate_eCEC.Text = PropertyValue(Me.m_evaluationModelSMSoilAmendments.AnalyteResulteCEC, "0.00")
        text_LimeMate_LimeEffectiveNeutralisingValue.Text = Me.m_localRecommendationSoilMate.getLimeEffectiveNeutralisingValue.ToString("0")
        text_LimeMate_CalculatedpHBufferCapacity.Text = Me.m_evaluationModelSMSoilAmendments.CalculatedpHBufferCapacity.ToString("0.00")
        Me.text_LimeMate_CalculatedBulkDensity.Text = Me.m_evaluationModelSMSoilAmendments.CalculatedBulkDensity.ToString("0.00")
        text_LimeMate_RateLime.Text = PropertyValue(Me.m_evaluationModelSMSoilAmendments.RateLime_LimeMate, "0")
        text_LimeMate_Lime_Cost.Text = Me.m_evaluationModelSMSoilAmendments.CostLime_LimeMate.ToString("0.00")

        Me.text_Comments.Text = Me.m_localRecommendationSoilMate.SoilAdjustmentComments


        ' In these cases the support branding and brand picture are hidden. The title changes only
        ' for the two licence flags, and ShowLabMate takes precedence. For the enterprise IDs
        ' alone, the designed title stays.
        If (g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11) Or (g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13) Or (g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14) Or g_currentUserLicenceDetail.ShowLabMatePlus _
        Or g_currentUserLicenceDetail.ShowLabMate Then

            Me.picture_QUASAREN.Visible = False
            Me.text_QUASARENSupport.Visible = False
            Me.text_NMSwww.Visible = False
            If g_currentUserLicenceDetail.ShowLabMate Then
                Me.label_ReportTitle.Text = "LabMate LimeMate Report"
            ElseIf g_currentUserLicenceDetail.ShowLabMatePlus Then
                Me.label_ReportTitle.Text = "LabMatePlus LimeMate Report"
            End If
            picture_Brand.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Formats a nullable number, returning "-" when it has no value so missing analyses print
    ''' visibly.
    ''' </summary>
    Private Function PropertyValue(Value As Double?, Format As String) As String
        If Value.HasValue Then
            Return Value.Value.ToString(Format)
        Else
            Return "-"
        End If
    End Function


    ''' <summary>
    ''' Scales the adviser image to the picture's height; the 1440 factors cancel, giving width =
    ''' pixel width / pixel height × height. Widths over three times the height are capped. For
    ''' height 0.5 and a 600 x 100 image, 3.0 exceeds 1.5, so the width becomes 1.5 and the height
    ''' 0.25. The picture is placed left of the widths already used, and only then is True returned.
    ''' </summary>
    Private Function setAdviserBitmap(ByVal item As Integer, pic As DataDynamics.ActiveReports.Picture, ByRef picWidthTotal As Single) As Boolean
        Dim _width As Single = 0
        Dim img As Image = getAdviserBitmap(item)

        Try
            If img IsNot Nothing Then
                pic.Image = img
                _width = img.Width / 1440 * (pic.Height / (img.Height / 1440))
                If _width > pic.Height * 3 Then
                    pic.Width = pic.Height * 3
                    pic.Height = pic.Height * pic.Width / _width
                    _width = pic.Width
                Else
                    pic.Width = _width
                End If
                pic.Left = Me.PrintWidth - picWidthTotal - _width
                pic.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
                picWidthTotal += _width
                Return True
            End If
            ' A missing image leaves the slot invisible with zero width. Any exception also falls
            ' through to False, without adding to the total.
            pic.Visible = False
            pic.Width = 0
        Catch
        End Try
        Return False
    End Function

End Class
