' Builds one A4 portrait report by stacking a list of separate subreports, all chosen during
' ReportStart. ReportStart lays out the header and footer, walks the selected report parameters in
' order and adds a wrapped subreport for each one, then adds a disclaimer and resets the row
' counter. With no data source, FetchData advances that counter once per detail row until it
' passes the list length. Detail_Format loads the matching subreport and its page-break flag into
' the single template subreport control. ReportEnd then drops the references.
Imports System.Drawing.Printing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Public Class rptHortiQuick : Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Ordered list of clsreport wrappers; a VB Collection is 1-based, so items run from 1 to Count
    ''' and match the values m_report takes in FetchData.
    ''' </summary>
    Private m_subReportCollection As Collection

    ''' <summary>
    ''' Current 1-based position in m_subReportCollection. It is 0 before the first FetchData call,
    ''' and Detail_Format ignores that value.
    ''' </summary>
    Private m_report As Long

    '*
    '* We should be passed in a SME datasource
    '*
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_reportParameters As Recommendation.ReportParameters

    Private m_isTissue As Boolean
    Private m_reportLineNutrientCollection As ArrayList
    Private m_reportLineSoilHealthCollection As ArrayList


    ''' <summary>
    ''' The designer fields are set to Nothing before InitializeComponent creates them, so each
    ''' control reference comes only from the designer code. The arguments are stored first so that
    ''' ReportStart can read them.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation,
                   ByVal reportParameters As Recommendation.ReportParameters,
                   ByVal isTissue As Boolean)
        MyBase.New()

        ReportHeader = Nothing
        PageHeader = Nothing
        Detail = Nothing
        PageFooter = Nothing
        ReportFooter = Nothing
        txtPageNumber = Nothing
        txtPageCount = Nothing
        picture_Brand = Nothing
        lineHoriz = Nothing
        imgDealerBitmap1 = Nothing
        txtPageDetail = Nothing
        txtFarmTradingNamePaddock = Nothing
        imgDealerBitmap2 = Nothing
        subrptTemplate = Nothing
        text_NMSwww = Nothing
        text_NMSSupport = Nothing
        picture_NMS = Nothing
        m_subReportCollection = New Collection
        m_localRecommendation = Nothing

        m_localRecommendation = localRecommendation
        m_reportParameters = reportParameters
        m_isTissue = isTissue

        InitializeComponent()

        ' isTissue is overwritten here after being stored, so the constructor argument does not
        ' carry through to m_isTissue.
        m_isTissue = False
        '* No tissue reports now
        Dim l As New DataDynamics.ActiveReports.Line
        With l
            .X1 = 0.02 : .X2 = 7.65 : .Y1 = 8.5 : .Y2 = 8.5 : .LineColor = Color.Maroon : .Visible = False : .Name = "NewLine"
        End With

        Me.Detail.Controls.Add(l)
    End Sub

    '*
    '* Do all the subreports, then replace the subreport control with the report generated from the list.
    '* Well, that's the aim anyway.
    Private Sub rptHortiQuick_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        '*
        '* Before starting the report, we have to load report parameters which modify behaviour, ideally.
        '**
        Me.Fields.Add("SubreportName")
    End Sub

    '*
    '* All the population is done in start to count the number of pages up front.
    '*
    Private Sub rptHortiQuick_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Page size and orientation are fixed here, before SetPrinterMargins, so PrintWidth (which
        ' later widths depend on) reflects A4 portrait.
        Me.Document.Printer.PaperKind = Printing.PaperKind.A4
        Me.PageSettings.Orientation = PageOrientation.Portrait

        Dim oBrandBmp As Bitmap = CType(modReportUtils.GetReportImage(Nothing, False), Bitmap)
        ' When an image is found, the brand picture is scaled to fit its box while keeping the
        ' aspect ratio. For example, a 400x100 image in a 2x1 box gives min(1/100, 2/400) = 0.005,
        ' so the width becomes 400*0.005 = 2.
        If oBrandBmp Is Nothing Then
            Me.picture_Brand.Visible = True
        Else
            Me.picture_Brand.Image = oBrandBmp
            Me.picture_Brand.Width = (oBrandBmp.Width * Math.Min(CSng(Me.picture_Brand.Height / oBrandBmp.Height), CSng(Me.picture_Brand.Width / oBrandBmp.Width)))
        End If

        '* Set margins - 0.25 L+R, 0.5625" T+B
        '* Set page width
        modMain.SetPrinterMargins(Me, -1)
        '* Printing width is page width - margins
        Me.lineHoriz.X2 = Me.PrintWidth - Me.lineHoriz.X1 - 0.06944445

        '*
        '* If we aren't a licensed user, don't show the support footers.
        '*
        Me.PageFooter.Visible = modMain.g_currentUserLicenceDetail.licenceAdviser.ShowSMEA
        Me.text_NMSwww.Left = Me.lineHoriz.X2 - Me.text_NMSwww.Width
        Me.text_NMSSupport.Width = Me.text_NMSwww.Left - Me.text_NMSSupport.Left

        ' The header text is found by walking up from the first evaluation's paddock section,
        ' through management zone, paddock and farm, to organisation. Each loadDetail needs the ID
        ' loaded by the step before, and at least one evaluation must exist.
        Dim paddockSection As SoilMate.Data.PaddockSection = Me.m_localRecommendation.localRecommendationEvaluationCollection.Item(0).PaddockSection
        Dim managementZone As New SoilMate.Data.ManagementZone : managementZone.loadDetail(Data.EditModes.Edit, paddockSection.ManagementZoneID)
        Dim paddock As New SoilMate.Data.Paddock : paddock.loadDetail(Data.EditModes.Edit, managementZone.PaddockID)
        Dim farm As New SoilMate.Data.Farm : farm.loadDetail(Data.EditModes.Edit, paddock.FarmID)
        Dim organisation As New SoilMate.Data.Organisation : organisation.loadDetail(Data.EditModes.Edit, farm.OrganisationID)
        Me.txtFarmTradingNamePaddock.Text = organisation.OrganisationName & " - " & Format(Now, "dd MMM yyyy") & " - " & Me.m_localRecommendation.Recommendation.RecommendationName

        ' txtPaddockName has no Nothing reset in the constructor, unlike most controls, and is
        ' filled directly here.
        Me.txtPaddockName.Text = "Paddock - " & paddock.PaddockName & " " & Me.m_localRecommendation.Recommendation.RecommendationName

        '*
        '* GPSVision logo added - 12 March 2015
        '*
        Dim offset As Single = 0
        Dim picFactor As Single = 1
        If Me.setAdviserBitmap(1, Me.imgDealerBitmap1, offset) Then offset += picFactor
        If Me.setAdviserBitmap(2, Me.imgDealerBitmap2, offset) Then offset += picFactor
        If Not Me.setAdviserBitmap(3, Me.imgDealerBitmap3, offset) Then
            If offset > 0 Then
                offset -= picFactor
            End If
        End If
        offset += (0.25 * (10.0 / 72.0))
        ' Places the trading-name text just right of the brand picture, with the same small gap of
        ' 0.25 * 10/72 (about 0.035).
        Me.txtFarmTradingNamePaddock.Left = Me.picture_Brand.Left + Me.picture_Brand.Width + (0.25 * (10.0 / 72.0))

        ' If the text cannot fit between its left edge and the adviser images, the header, the
        ' rule and the text all move down by 36.0/36 = 1 unit so the text gets its own band.
        If Me.PageNumber <> 1 And Me.PrintWidth - offset - Me.txtFarmTradingNamePaddock.Left < Me.txtFarmTradingNamePaddock.Width Then
            Me.PageHeader.Height += 36.0 / 36
            Me.lineHoriz.Y1 += 36.0 / 36
            Me.lineHoriz.Y2 += 36.0 / 36
            Me.txtFarmTradingNamePaddock.Top += 36.0 / 36
        End If

        '*
        '* moved this for unit size - I'm guessing it makes things less stretchy and resizey. The guidelien 3f doesn't work because of the mxresults sub report.
        '*
        Me.subrptTemplate.Width = Me.PrintWidth

        '*
        '* Do we print Enterprise? Now we can decide about Dairy etc
        '*

        '* Analysis Results scale
        Dim blnAnalysisResultsScale As Boolean = False
        ' A pre-scan, because the sufficiency-range setting is needed when the analysis results
        ' subreport is built, whatever the parameter order. It stops at the first match.
        For Each reportParameter As Recommendation.ReportParameter In m_reportParameters.OrderedParameters
            If reportParameter Is m_reportParameters.ReportParameter_AnalysisResultsSufficencyRange Then
                If reportParameter.Selected Then
                    blnAnalysisResultsScale = True
                    Exit For
                End If
            End If
        Next

        '* Report for each recommendation
        '*
        '* For each report we decide to generate...
        '*
        For Each reportParameter As Recommendation.ReportParameter In m_reportParameters.OrderedParameters

            If reportParameter.Selected Then

                If reportParameter Is m_reportParameters.ReportParameter_SoilMateTitle Then
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptSoilMateTitle(m_localRecommendation, Me.PrintWidth, organisation, farm)))
                End If
                If reportParameter Is m_reportParameters.ReportParameter_ReportTitle Then
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptHortiCoverPage(m_localRecommendation, m_reportParameters, Me.PrintWidth)))
                End If
                If reportParameter Is m_reportParameters.ReportParameter_HortiOptionals Then

                    '*
                    '* Add the optional subreports - these can be done on a product by product basis - once I implement all of the items I require
                    '*
                    '*
                    '* These should be smart reports that only return content if there is actually stuff to say
                    '*
                    m_subReportCollection.Add(New clsreport(False, New rptHortiOptionals(m_localRecommendation, m_reportParameters, Me.PrintWidth)))

                End If

                '*
                '* Ideally this test code will be reported
                '*
                If reportParameter Is m_reportParameters.ReportParameter_AnalysisResults Then
                    ' For the listed enterprise IDs or licence flags, the analysis results
                    ' subreport is left out entirely. Only the else branch adds it.
                    If modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or modMain.g_currentUserLicenceDetail.ShowLabMatePlus() Or modMain.g_currentUserLicenceDetail.ShowLabMate() Then 'AO or dairy
                    Else
                        m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptAnalysisResultsQuickPTA4(m_localRecommendation, m_reportParameters, Me.PrintWidth, blnAnalysisResultsScale)))
                    End If
                End If

                If reportParameter Is m_reportParameters.ReportParameter_Recommendation Then
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptHortiProducts(m_localRecommendation, m_reportParameters, Me.PrintWidth)))
                End If

                ' Nutrient rates adds two subreports, and both take this parameter's page-break
                ' flag, so with a break set each starts on a new page.
                If reportParameter Is m_reportParameters.ReportParameter_NutrientRatesPerTiming Then
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptNutrientReq(m_localRecommendation, m_reportParameters, Me.PrintWidth)))
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptHortiNutrientSupplied(m_localRecommendation, m_reportParameters, Me.PrintWidth)))
                End If

                '*
                '* SubreportTiming
                '*
                If reportParameter Is m_reportParameters.ReportParameter_HortiTiming Then
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptHortiNutrientTiming(m_localRecommendation, m_reportParameters, Me.PrintWidth)))
                End If

                '*
                '* rptNPlanNCotton2
                '*
                If reportParameter Is m_reportParameters.ReportParameter_CotNPlan Or
                reportParameter.Name.ToLower() = "cotnreport" Or
                reportParameter.Name.ToLower() = "cotn" Then
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptNPlanNCotton2(m_localRecommendation.localRecommendationEvaluationCollection, CInt(Me.PrintWidth))))
                End If
                If reportParameter Is m_reportParameters.ReportParameter_GrainNPlan Or
                reportParameter.Name.ToLower() = "grainnreport" Or
                reportParameter.Name.ToLower() = "grainn" Then

                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptNPlanNGrain2(m_localRecommendation.localRecommendationEvaluationCollection, CInt(Me.PrintWidth))))
                End If

                If reportParameter.Name.ToLower = "wabacregrain" Then
                    '* GRAIN
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptWABAcreGrain(m_localRecommendation, Me.PrintWidth)))
                End If
                If reportParameter.Name.ToLower = "wabacrepasture" Then
                    '* PASTURE
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptWABAcrePasture(m_localRecommendation, Me.PrintWidth)))
                End If
                '*
                '* This report for rptWAGrain
                '*
                If reportParameter.Name.ToLower = "wanpks" Then
                    m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptGrainNPKS(m_localRecommendation, Me.PrintWidth)))
                End If

                '*
                '* This report for rptRecommendComments
                '*
                If reportParameter Is m_reportParameters.ReportParameter_RecommendationComments Then
                    ' The comments are stored as RTF. Loading them into a RichTextBox and reading
                    ' Text gives the plain text, used only to test for content. Empty
                    ' recommendation comments fall back to the evaluation comments.
                    Dim richText As New System.Windows.Forms.RichTextBox : richText.Rtf = Me.m_localRecommendation.Recommendation.RecommendationComments
                    Dim strText As String = Trim(richText.Text)
                    If strText = "" Then
                        richText.Rtf = Me.m_localRecommendation.Recommendation.EvaluationComments
                        strText = Trim(richText.Text)
                    End If
                    ' The comments subreport is added only when the text is neither blank nor a
                    ' lone carriage return.
                    If strText <> "" And strText <> vbCr Then
                        m_subReportCollection.Add(New clsreport(reportParameter.PrintPageBreak, New rptRecommendComments(m_localRecommendation, Me.PrintWidth)))
                    End If
                End If

            End If

        Next

        '* Disclaimer
        m_subReportCollection.Add(New clsreport(False, New rptDisclaimer(Me.PrintWidth)))

        '* Processing flag
        m_report = 0

        ' For these enterprise IDs or licence flags, the support footer items and the brand
        ' picture are hidden, even if the page footer itself is visible.
        If modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11 Or
            modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or
            modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or modMain.g_currentUserLicenceDetail.ShowLabMatePlus() Or modMain.g_currentUserLicenceDetail.ShowLabMate() Then 'amo
            picture_NMS.Visible = False
            text_NMSSupport.Visible = False
            text_NMSwww.Visible = False
            picture_Brand.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Clears the references held for this run. FetchData and Detail_Format depend on
    ''' m_subReportCollection, so the report cannot run again without a new instance.
    ''' </summary>
    Private Sub rptHortiQuick_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        subrptTemplate = Nothing
        m_subReportCollection = Nothing
        m_localRecommendation = Nothing
    End Sub
    Private Sub rptHortiQuick_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' Returns EOF once the counter passes the list length. With three subreports, calls 1 to 3
        ' produce rows and call 4 ends the data.
        m_report += 1 : eArgs.EOF = m_report > m_subReportCollection.Count
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The guard skips formatting when no row has been fetched (0) or the counter is past the
        ' end.
        If (m_report <= m_subReportCollection.Count And m_report <> 0) Then
            Dim report As clsreport = CType(m_subReportCollection.Item(m_report), clsreport)
            ' The single template control is reused for each row, with a different report assigned
            ' each time. NewPage.Before starts that row on a fresh page, and None lets it follow
            ' the previous one.
            Me.subrptTemplate.Report = report.Report
            If report.PageBreak Then
                Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.Before
            Else
                Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.None
            End If
        End If
    End Sub

    Private Sub PageHeader_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.BeforePrint
        ' Built in BeforePrint rather than Format, so the page-number and page-count fields
        ' already hold their values for this page.
        Me.txtPageDetail.Text = "Page " & Me.txtPageNumber.Text & " of " & Me.txtPageCount.Text
    End Sub

    '* January 2010
    '* Add recommendation name to header for saved report
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        ' The trading-name header line is hidden on page 1 and shown on every later page.
        Me.txtFarmTradingNamePaddock.Visible = PageNumber <> 1
    End Sub
    '*
    '* GPSVision logo added - 12 March 2015
    '* Based on similar function in baseUserReport
    '*
    Private Function setAdviserBitmap(ByVal item As Integer, ByVal pic As Picture, ByRef picWidthTotal As Single) As Boolean
        Dim picWidth As Single = 0
        Dim bmp As Image = getAdviserBitmap(item)
        Try
            If bmp IsNot Nothing Then
                pic.Image = bmp
                ' The /1440 factors cancel, so the width is the image aspect ratio times the box
                ' height. For example, 300x100 pixels in a 0.5-high box gives 1.5.
                picWidth = (bmp.Width / 1440) * (pic.Height / (bmp.Height / 1440))
                pic.Left = (Me.PrintWidth - picWidthTotal - picWidth)
                pic.Width = picWidth
                pic.SizeMode = SizeModes.Stretch
                picWidthTotal += picWidth
                Return True
            Else
                ' A missing image takes no width, so later images and the offset do not reserve
                ' room for it.
                pic.Visible = False
                pic.Width = 0
            End If
        Catch
        End Try
        Return False
    End Function

    '*
    '* Private class to keep track of our subreports
    '*
    Private Class clsreport
        Private m_report As ActiveReport3
        Private m_pagebreak As Boolean = False

        Public Sub New(ByVal PageBreak As Boolean, ByVal report As ActiveReport3)
            m_report = report
            m_pagebreak = PageBreak
        End Sub

        Public Property Report() As ActiveReport3
            Get
                Report = m_report
            End Get
            Set(ByVal Value As ActiveReport3)
                m_report = Value
            End Set
        End Property

        Public Property PageBreak() As Boolean
            Get
                PageBreak = m_pagebreak
            End Get
            Set(ByVal Value As Boolean)
                m_pagebreak = Value
            End Set
        End Property
    End Class

End Class
