' Builds the SodiCalc printed report for one recommendation scenario. The constructor stores the
' evaluation collection and scenario and picks out the recommendation and its first evaluation.
' ReportStart then sets page, margins and header layout, places brand and adviser images from the
' right edge inward, attaches the product and disclaimer subreports, and fills the soil result
' fields. Header layout must be done before text is filled, because the brand image width decides
' where the title and location labels start. PropertyValue turns nullable numbers into formatted
' text, and setAdviserBitmap sizes and right-aligns each adviser picture.
Imports System.Math
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Data
Imports SoilMate.EvaluationModel


Partial Public Class rptSodiCalc
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents text_SodiCalc_BaseEMP As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label37 As DataDynamics.ActiveReports.Label
    Private WithEvents Label42 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_EMP As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Third adviser image slot, filled by setAdviserBitmap(3, ...) in ReportStart next to
    ''' imgDealerBitmap1 and imgDealerBitmap2.
    ''' </summary>
    Private WithEvents imgDealerBitmap3 As DataDynamics.ActiveReports.Picture

    Public Sub New(ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, ByVal scenario As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario

        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        ' Only the first evaluation in the collection is read, so the collection must hold at
        ' least one evaluation when the report is built.
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection(0)
        m_evaluationModelSMSoilAmendments = m_localRecommendationEvaluationCollection(0).Extra.EvaluationModelSMSoilAmendments

    End Sub

    Private Sub rptSodiCalc_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Dim bitmap As Bitmap
        Dim imageWidth As Single
        Dim adviser As Adviser
        Dim currentDate As Date
        Dim imageWidthTotal As Single
        Dim imageWidthConst As Single

        Me.Document.Printer.PrinterName = ""
        Me.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = PageOrientation.Portrait

        ' we must do the image first, as it affects the label positions
        bitmap = GetReportImage(Nothing, False)
        If bitmap Is Nothing Then
            ' With no report image the designer picture stays and is shown, and its designed width
            ' is kept for positioning the title.
            picture_Brand.Visible = True
        Else
            picture_Brand.Image = bitmap

            'Resize the image to fit in the area allocated
            imageWidth = bitmap.Width * Min(picture_Brand.Height / bitmap.Height, picture_Brand.Width / bitmap.Width)
            picture_Brand.Width = imageWidth
        End If

        SetPrinterMargins(Me, 15)    ' margins in 100th of an inch
        ' The line is made symmetric: its right end sits as far from the print width as its left
        ' end sits from zero.
        lineHoriz.X2 = PrintWidth - lineHoriz.X1

        'Set PageFooter visibility
        PageFooter1.Visible = g_currentUserLicenceDetail.licenceAdviser.ShowSMEA

        'Reposition Soil Mate web address
        text_NMSwww.Left = lineHoriz.X2 - text_NMSwww.Width
        ' The support text is stretched or shrunk to end exactly where the web address now begins.
        text_QUASARENSupport.Width = text_NMSwww.Left - text_QUASARENSupport.Left

        'print any advisors photos
        imageWidthTotal = 0
        imageWidthConst = 1 / 4
        'This function determines if and where to put the Advisor images in the Header
        If setAdviserBitmap(1, imgDealerBitmap1, imageWidthTotal) Then imageWidthTotal = imageWidthTotal + imageWidthConst
        If setAdviserBitmap(2, imgDealerBitmap2, imageWidthTotal) Then imageWidthTotal = imageWidthTotal + imageWidthConst
        'test if there is a third image
        If setAdviserBitmap(3, imgDealerBitmap3, imageWidthTotal) Then
        ElseIf imageWidthTotal > 0 Then
            ' When no third image is placed but an earlier one was, one quarter-inch step is taken
            ' back off the total.
            imageWidthTotal = imageWidthTotal - imageWidthConst
        End If

        ' A 50-twip gap (50/1440 of an inch) is kept between the adviser images and the title.
        imageWidthTotal = imageWidthTotal + 50 / 1440

        'position the report title - check for overlap with advisor images
        label_ReportTitle.Left = picture_Brand.Left + picture_Brand.Width + 50 / 1440
        label_Location.Left = label_ReportTitle.Left
        ReportInfo_PageDetail.Left = label_ReportTitle.Left

        'both texts do not fit in the remaining space, increase height of header and move texts down
        If (Me.PrintWidth - label_ReportTitle.Left - imageWidthTotal) < label_ReportTitle.Width Then
            'enlarge the PageHeader
            PageHeader1.Height += 1

            'move line and texts down
            Line2.Y2 += 1
            lineHoriz.Y1 += 1
            lineHoriz.Y2 += 1
            label_ReportTitle.Top += 1
            label_Location.Top += 1
            ReportInfo_PageDetail.Top += 1
        End If

        ' we need to fiddle with the column positionning during design
        ' but only put everything in at runtime
        text_Comments.Width = PrintWidth

        'Main body of report
        subreport_SodiCalcProduct.Width = PrintWidth
        ' The product subreport gets a width 25 twips narrower than the page so its content sits
        ' inside the subreport control.
        subreport_SodiCalcProduct.Report = New rptSodiCalcProduct(m_localRecommendationEvaluationCollection, m_scenario, PrintWidth - (25 / 1440))

        'Disclaimer footer
        subreport_Disclaimer.Width = PrintWidth
        subreport_Disclaimer.Report = New rptDisclaimer(PrintWidth)

        ' The interpretation date shows when the recommendation was last modified, while the
        ' location label below shows today's date from Now.
        currentDate = CDate(m_localRecommendation.Recommendation.DateModified)
        label_Location.Text = m_localRecommendationEvaluation.TradingName & " - " & Now.ToLongDateString & " - " & m_localRecommendationEvaluation.PaddockName

        adviser = New Adviser
        ' The adviser record of the current user is loaded only to supply the work phone number
        ' shown on the report.
        adviser.loadDetail(EditModes.Edit, g_currentUserAdviserID)

        text_TradingName.Text = m_localRecommendationEvaluation.TradingName
        text_Paddock.Text = m_localRecommendationEvaluation.PaddockName
        text_Address.Text = m_localRecommendationEvaluation.FarmAddress
        text_Phone.Text = m_localRecommendationEvaluation.FarmPhoneWork
        text_InterpretationDate.Text = currentDate.ToLongDateString
        text_AdviserName.Text = g_currentUserAdviserName
        text_AdvisierPhone.Text = adviser.Contact.PhoneWork

        text_SodiCalc_Depth.Text = CStr(m_localRecommendationSoilMate.SampleDepthTo.Value)
        text_SodiCalc_SoilpH_CaCl2.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultpH_CaCl2, "0.0")
        text_SodiCalc_SoilpH_H2O.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultpH_H2O, "0.0")
        text_SodiCalc_EC.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultEC, "0.00")
        text_SodiCalc_ExchangeableCa.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultExCa, "0.00")
        text_SodiCalc_ExchangeableMg.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultExMg, "0.00")
        text_SodiCalc_ExchangeableK.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultExK, "0.00")
        text_SodiCalc_ExchangeableNa.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultExNa, "0.00")
        text_SodiCalc_ExchangeableAl.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultExAl, "0.00")
        text_SodiCalc_eCEC.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResulteCEC, "0.00")
        ' These four values are printed with ToString directly, so unlike the PropertyValue fields
        ' they never show "-".
        text_SodiCalc_ESP.Text = m_evaluationModelSMSoilAmendments.StartingESP.ToString("0.00")
        text_SodiCalc_BaseESP.Text = m_localRecommendationSoilMate.getBaseESP.ToString("0.00")
        text_SodiCalc_EMP.Text = m_evaluationModelSMSoilAmendments.StartingEMP.ToString("0.00")
        text_SodiCalc_BaseEMP.Text = m_localRecommendationSoilMate.getBaseEMP.ToString("0.00")
        text_SodiCalc_OC.Text = PropertyValue(m_evaluationModelSMSoilAmendments.getOCPcnt, "0.00")
        text_SodiCalc_SoilTexture.Text = m_evaluationModelSMSoilAmendments.SoilTextureText
        ' Guards the ClayPercent read. A missing soil texture prints "-" through
        ' PropertyValue(Nothing, ...).
        If m_evaluationModelSMSoilAmendments.SoilTexture Is Nothing Then
            text_SodiCalc_Clay.Text = PropertyValue(Nothing, "0")
        Else
            text_SodiCalc_Clay.Text = PropertyValue(m_evaluationModelSMSoilAmendments.SoilTexture.ClayPercent, "0")
        End If
        text_SodiCalc_ElectrochemicalStabilityIndex.Text = m_evaluationModelSMSoilAmendments.ElectrochemicalStabilityIndex.ToString("0.000")
        text_SodiCalc_DispIndex.Text = PropertyValue(m_evaluationModelSMSoilAmendments.AnalyteResultDispIndex, "0")
        text_Comments.Text = m_localRecommendationSoilMate.SoilAdjustmentComments

        'Lab Mate LabMatePlus page header
        If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11 Or _
              g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or _
              g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or _
              g_currentUserLicenceDetail.ShowLabMatePlus Or g_currentUserLicenceDetail.ShowLabMate Then
            picture_QUASAREN.Visible = False
            text_QUASARENSupport.Visible = False
            text_NMSwww.Visible = False

            If g_currentUserLicenceDetail.ShowLabMate Then
                label_ReportTitle.Text = "LabMate SodiCalc Report"
            ElseIf g_currentUserLicenceDetail.ShowLabMatePlus Then
                label_ReportTitle.Text = "LabMatePlus SodiCalc Report"
            End If
            picture_Brand.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Formats a nullable result with the given pattern, for example 6.45 with "0.0" gives "6.5",
    ''' and a null value gives "-".
    ''' </summary>
    Private Function PropertyValue(ByVal Value As Double?, ByVal Format As String) As String
        'Return "-" if nullable is nothing otherwise return value
        PropertyValue = If(Not Value Is Nothing, CDbl(Value).ToString(Format), "-")
    End Function
    ''' <summary>
    ''' Sizes one adviser picture to the slot height and places it right-aligned, to the left of the
    ''' images already placed, whose widths are summed in picWidthTotal. Returns True only when an
    ''' image was placed. An absent image hides the slot and sets its width to zero.
    ''' </summary>
    Private Function setAdviserBitmap(ByVal item As Integer, ByVal pic As DataDynamics.ActiveReports.Picture, ByRef picWidthTotal As Single) As Boolean
        'determine if and where Advisor images show in the report header area.

        Dim picWidth As Single = 0
        Dim bitmap As Image
        bitmap = getAdviserBitmap(item)

        Try
            If Not bitmap Is Nothing Then
                pic.Image = bitmap
                '1440 twips per inch, calc the image width
                picWidth = ((bitmap.Width / 1440.0F) * (pic.Height / (bitmap.Height / 1440.0F)))
                ' Images wider than three times the slot height are capped. For example, a
                ' 2000x200 bitmap gives 5.0, the width is capped at 1.5 and the height becomes 0.5
                ' * 1.5 / 5 = 0.15.
                If picWidth > pic.Height * 3 Then
                    pic.Width = pic.Height * 3
                    pic.Height = (pic.Height * pic.Width) / picWidth
                    picWidth = pic.Width
                Else
                    pic.Width = picWidth
                End If
                ' Each new image is placed immediately left of the width already used, so slot 1
                ' is rightmost.
                pic.Left = Me.PrintWidth - picWidthTotal - picWidth
                pic.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
                picWidthTotal = picWidthTotal + picWidth
                Return True
            Else
                pic.Visible = False
                pic.Width = 0
            End If
        Catch
        End Try
        ' Reached both when there is no image and when any exception is swallowed by the empty
        ' Catch. In that case the caller adds no width.
        Return False

    End Function

End Class
