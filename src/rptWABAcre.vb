''' <summary>
''' Runs a sequence of sub-reports through the single subreport control subrptTemplate. ReportStart
''' sets up the page, branding, header text and adviser logos. It then fills m_subReportCollection
''' with the model-specific sub-report followed by the disclaimer, and resets the counter m_report.
''' Each FetchData call advances m_report and signals end of data once the counter passes the
''' collection count. Detail_Format binds the current entry to the subreport control, so the detail
''' section prints once per entry. ReportEnd drops the held references.
''' </summary>
Public Class rptWABAcre

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation,
                   ByVal pModel As Recommendation.EvalModels)

        m_localRecommendation = localRecommendation

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_Model = pModel
    End Sub

    Private Sub rptRecommendShort_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart


        Me.Document.Printer.PrinterName = ""
        Me.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait


        Dim b As Image

        b = CType(GetReportImage(Nothing, False), Bitmap)

        ' When no image is returned the brand picture is still shown, keeping whatever image it
        ' already has.
        If b Is Nothing Then
            With Me
                Me.picture_Brand.Visible = True
            End With
        Else
            With Me
                Me.picture_Brand.Image = b
                ' Scales the width by the smaller of the height and width fit ratios, keeping the
                ' aspect ratio. For example, a 2 by 1 box holding a 200 by 100 image gives
                ' min(0.01, 0.01) times 200, so the width stays 2.
                Me.picture_Brand.Width = (b.Width * (Math.Min((Me.picture_Brand.Height / b.Height), (Me.picture_Brand.Width / b.Width))))
            End With
        End If

        modMain.SetPrinterMargins(Me, 15)

        'Horizontal line, Disclaimer (QUASAREN logo image and text) are same width as body text
        lineHoriz.X2 = PrintWidth - lineHoriz.X1


        'Hide QUASAREN
        Me.PageFooter.Visible = g_currentUserLicenceDetail.licenceAdviser.ShowSMEA
        ' Right-aligns the web text to the end of the horizontal line, and the support text
        ' stretches to fill the gap before it.
        Me.text_NMSwww.Left = lineHoriz.X2 - Me.text_NMSwww.Width
        Me.text_QUASARENSupport.Width = Me.text_NMSwww.Left - Me.text_QUASARENSupport.Left

        'Setup Header
        Dim paddockSection As Data.PaddockSection = m_localRecommendation.localRecommendationEvaluationCollection.Item(0).PaddockSection
        Dim managementZone As Data.ManagementZone = New Data.ManagementZone
        Dim paddock As Data.Paddock
        Dim farm As Data.Farm
        Dim organisation As Data.Organisation

        ' Each loadDetail uses the ID from the record loaded just before it, so the order zone,
        ' paddock, farm, organisation must be kept. The chain starts from the first evaluation's
        ' paddock section.
        managementZone.loadDetail(Data.EditModes.[Edit], paddockSection.ManagementZoneID)
        paddock = New Data.Paddock
        paddock.loadDetail(Data.EditModes.[Edit], managementZone.PaddockID)
        farm = New Data.Farm
        farm.loadDetail(Data.EditModes.[Edit], paddock.FarmID)
        organisation = New Data.Organisation
        organisation.loadDetail(Data.EditModes.[Edit], farm.OrganisationID)

        txtFarmTradingNamePaddock.Text = organisation.OrganisationName & " - " & Format(Now(), "dd MMM yyyy") & " - " & m_localRecommendation.Recommendation.RecommendationName

        'Setup Footer
        Me.txtPaddockName.Text = "Paddock - " & paddock.PaddockName

        Dim actualImageWidthSum As Single
        Dim actualImageHeight As Single

        ' actualImageWidthSum accumulates the width taken by logos placed leftwards from the right
        ' edge. actualImageHeight is added as a gap of 1 after each placed logo.
        actualImageWidthSum = 0
        actualImageHeight = 1

        If setAdviserBitmap(1, Me.imgDealerBitmap1, actualImageWidthSum) Then
            actualImageWidthSum += actualImageHeight
        End If

        If setAdviserBitmap(2, Me.imgDealerBitmap2, actualImageWidthSum) Then
            actualImageWidthSum += actualImageHeight
        End If

        ' If logo 3 is absent, the trailing gap left after an earlier logo is removed. For
        ' example, logos of width 1.5 and 1 with no third give 1.5+1+1+1-1 = 3.5.
        If setAdviserBitmap(3, Me.imgDealerBitmap3, actualImageWidthSum) Then
        Else
            If actualImageWidthSum > 0 Then actualImageWidthSum -= actualImageHeight
        End If
        actualImageWidthSum += 2.5# / 72

        txtFarmTradingNamePaddock.Left = picture_Brand.Left + picture_Brand.Width + 2.5# / 72

        ' On pages after the first, if the title would run into the logos, the header grows by 1
        ' and the title and lines move down by the same amount.
        If Not (Me.PageNumber = 1) And Me.PrintWidth - actualImageWidthSum - Me.txtFarmTradingNamePaddock.Left < Me.txtFarmTradingNamePaddock.Width Then
            With Me
                .PageHeader.Height += 1
                .Line2.Y2 += 1
                .lineHoriz.Y1 += 1
                .lineHoriz.Y2 += 1
                .txtFarmTradingNamePaddock.Top += 1
            End With
        End If

        subrptTemplate.Width = Me.PrintWidth

        ' Models other than the two listed add no body report, so only the disclaimer prints.
        Select Case m_Model

            Case Recommendation.EvalModels.SoilMate_WABAcreGrain
                m_subReportCollection.Add(New clsreport(False, New rptWABAcreGrain(m_localRecommendation, Me.PrintWidth)))

            Case Recommendation.EvalModels.SoilMate_WABAcrePasture
                m_subReportCollection.Add(New clsreport(False, New rptWABAcrePasture(m_localRecommendation, Me.PrintWidth)))

        End Select

        m_subReportCollection.Add(New clsreport(False, New rptDisclaimer(Me.PrintWidth)))

        ' Reset to 0 so that FetchData's first increment points at entry 1.
        m_report = 0


        'Hide branding and QUASAREN for LabMate users
        If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11 _
            Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 _
            Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 _
            Or g_currentUserLicenceDetail.ShowLabMatePlus Or g_currentUserLicenceDetail.ShowLabMate Then

            Me.picture_QUASAREN.Visible = False
            Me.text_QUASARENSupport.Visible = False
            Me.text_NMSwww.Visible = False
            Me.picture_Brand.Visible = False

        End If

    End Sub

    Private Sub rptRecommendShort_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        subrptTemplate = Nothing
        m_subReportCollection = Nothing
        m_localRecommendation = Nothing
    End Sub

    Private Sub rptRecommendShort_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        m_report += 1

        ' With two entries, fetches 1 and 2 yield detail passes and the third ends the data.
        eArgs.EOF = (m_report > m_subReportCollection.Count)

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Guards the pass after the end of data, when m_report exceeds the collection count.
        If m_report > m_subReportCollection.Count Then Exit Sub

        Dim r As clsreport
        r = CType(m_subReportCollection.Item(m_report), clsreport)

        Me.subrptTemplate.Report = r.Report

        'If this is the middle cover report then add a page break
        If (r.PageBreak = True) Then
            ' Every entry added in ReportStart passes False, so this branch is not reached from
            ' here.
            Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.Before
        Else
            Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.None
        End If

        r = Nothing
    End Sub


    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        Dim b As Boolean

        ' The title and page info are hidden on page 1, and page info is also hidden when
        ' g_SuppressPageNumbers is set.
        b = (Me.PageNumber <> 1)

        Me.txtFarmTradingNamePaddock.Visible = b
        Me.ReportInfo_PageDetail.Visible = b And Not g_SuppressPageNumbers

    End Sub

    ''' <summary>
    ''' Places adviser logo number item to the left of the width already used, sized to the
    ''' control's height, and adds its width to picWidthTotal. Returns True only when an image was
    ''' set. A missing image hides the control and zeroes its width. Any exception is swallowed and
    ''' gives False.
    ''' </summary>
    Private Function setAdviserBitmap(item As Integer, pic As DataDynamics.ActiveReports.Picture, ByRef picWidthTotal As Single) As Boolean
        Dim actualImageWidth As Single = 0

        Dim actualImageBitmap As Image = getAdviserBitmap(item)

        Try
            If actualImageBitmap IsNot Nothing Then
                With pic
                    .Image = actualImageBitmap

                    ' The 1440 divisors cancel, so the width is image width times control height
                    ' over image height. For example, a 300 by 100 image in a 0.5 high control
                    ' gives 1.5.
                    actualImageWidth = (actualImageBitmap.Width / 1440.0F) * (pic.Height / (actualImageBitmap.Height / 1440.0F))

                    .Left = Me.PrintWidth - picWidthTotal - actualImageWidth
                    .Width = actualImageWidth
                    .SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
                    picWidthTotal += actualImageWidth
                End With
                Return True
            Else
                pic.Visible = False
                pic.Width = 0
            End If
        Catch
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Pairs a sub-report with a flag saying whether its detail pass starts on a new page.
    ''' </summary>
    Private Class clsreport

        Public Sub New(ByVal PageBreak As Boolean,
            ByVal report As DataDynamics.ActiveReports.ActiveReport3)

            m_report = report
            m_pagebreak = PageBreak
        End Sub

        Private m_report As DataDynamics.ActiveReports.ActiveReport3
        Public Property Report As DataDynamics.ActiveReports.ActiveReport3
            Get
                Return m_report
            End Get
            Set(value As DataDynamics.ActiveReports.ActiveReport3)
                m_report = value
            End Set
        End Property

        Private m_pagebreak As Boolean = False
        Public Property PageBreak As Boolean
            Get
                Return m_pagebreak
            End Get
            Set(value As Boolean)
                m_pagebreak = value
            End Set
        End Property
    End Class

End Class
