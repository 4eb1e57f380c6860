Partial Public Class rptWABAcre
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'Variables
    Dim m_subReportCollection As New Collection
    Dim m_report As Long
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_reportLineNutrientCollection As ArrayList
    Private m_reportLineSoilHealthCollection As ArrayList
    Private m_Model As Recommendation.EvalModels

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private picture_Brand As DataDynamics.ActiveReports.Picture
    Private lineHoriz As DataDynamics.ActiveReports.Line
    Private Line2 As DataDynamics.ActiveReports.Line
    Private imgDealerBitmap1 As DataDynamics.ActiveReports.Picture
    Private txtFarmTradingNamePaddock As DataDynamics.ActiveReports.TextBox
    Private imgDealerBitmap2 As DataDynamics.ActiveReports.Picture
    Private subrptTemplate As DataDynamics.ActiveReports.SubReport
    Private text_NMSwww As DataDynamics.ActiveReports.TextBox
    Private text_QUASARENSupport As DataDynamics.ActiveReports.TextBox
    Private picture_QUASAREN As DataDynamics.ActiveReports.Picture
    Private WithEvents imgDealerBitmap3 As DataDynamics.ActiveReports.Picture
    Friend WithEvents txtPaddockName As DataDynamics.ActiveReports.TextBox
    Private WithEvents ReportInfo_PageDetail As DataDynamics.ActiveReports.ReportInfo
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptRecommendShort))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.subrptTemplate = New DataDynamics.ActiveReports.SubReport
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.picture_Brand = New DataDynamics.ActiveReports.Picture
        Me.lineHoriz = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.imgDealerBitmap1 = New DataDynamics.ActiveReports.Picture
        Me.imgDealerBitmap2 = New DataDynamics.ActiveReports.Picture
        Me.imgDealerBitmap3 = New DataDynamics.ActiveReports.Picture
        Me.txtFarmTradingNamePaddock = New DataDynamics.ActiveReports.TextBox
        Me.ReportInfo_PageDetail = New DataDynamics.ActiveReports.ReportInfo
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.text_NMSwww = New DataDynamics.ActiveReports.TextBox
        Me.text_QUASARENSupport = New DataDynamics.ActiveReports.TextBox
        Me.picture_QUASAREN = New DataDynamics.ActiveReports.Picture
        Me.txtPaddockName = New DataDynamics.ActiveReports.TextBox
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFarmTradingNamePaddock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo_PageDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_QUASARENSupport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_QUASAREN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddockName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.subrptTemplate})
        Me.Detail.Height = 0.1666667!
        Me.Detail.Name = "Detail"
        '
        'subrptTemplate
        '
        Me.subrptTemplate.Border.BottomColor = System.Drawing.Color.Black
        Me.subrptTemplate.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.subrptTemplate.Border.LeftColor = System.Drawing.Color.Black
        Me.subrptTemplate.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.subrptTemplate.Border.RightColor = System.Drawing.Color.Black
        Me.subrptTemplate.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.subrptTemplate.Border.TopColor = System.Drawing.Color.Black
        Me.subrptTemplate.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.subrptTemplate.CloseBorder = False
        Me.subrptTemplate.Height = 0.125!
        Me.subrptTemplate.Left = 0.0!
        Me.subrptTemplate.Name = "subrptTemplate"
        Me.subrptTemplate.Report = Nothing
        Me.subrptTemplate.Top = 0.0!
        Me.subrptTemplate.Width = 9.875!
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportHeader.Visible = False
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.Visible = False
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.picture_Brand, Me.lineHoriz, Me.Line2, Me.imgDealerBitmap1, Me.imgDealerBitmap2, Me.imgDealerBitmap3, Me.txtFarmTradingNamePaddock})
        Me.PageHeader.Height = 0.7604167!
        Me.PageHeader.Name = "PageHeader"
        '
        'picture_Brand
        '
        Me.picture_Brand.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.picture_Brand.Border.BottomColor = System.Drawing.Color.Black
        Me.picture_Brand.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.picture_Brand.Border.LeftColor = System.Drawing.Color.Black
        Me.picture_Brand.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.picture_Brand.Border.RightColor = System.Drawing.Color.Black
        Me.picture_Brand.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.picture_Brand.Border.TopColor = System.Drawing.Color.Black
        Me.picture_Brand.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.picture_Brand.Height = 0.6875!
        Me.picture_Brand.Image = Nothing
        Me.picture_Brand.ImageData = Nothing
        Me.picture_Brand.Left = 0.0625!
        Me.picture_Brand.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.picture_Brand.LineWeight = 0.0!
        Me.picture_Brand.Name = "picture_Brand"
        Me.picture_Brand.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopLeft
        Me.picture_Brand.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.picture_Brand.Top = 0.0!
        Me.picture_Brand.Width = 2.625!
        '
        'lineHoriz
        '
        Me.lineHoriz.Border.BottomColor = System.Drawing.Color.Black
        Me.lineHoriz.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.lineHoriz.Border.LeftColor = System.Drawing.Color.Black
        Me.lineHoriz.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.lineHoriz.Border.RightColor = System.Drawing.Color.Black
        Me.lineHoriz.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.lineHoriz.Border.TopColor = System.Drawing.Color.Black
        Me.lineHoriz.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.lineHoriz.Height = 0.0!
        Me.lineHoriz.Left = 0.006944444!
        Me.lineHoriz.LineWeight = 1.0!
        Me.lineHoriz.Name = "lineHoriz"
        Me.lineHoriz.Top = 0.735!
        Me.lineHoriz.Width = 7.493055!
        Me.lineHoriz.X1 = 0.006944444!
        Me.lineHoriz.X2 = 7.5!
        Me.lineHoriz.Y1 = 0.735!
        Me.lineHoriz.Y2 = 0.735!
        '
        'Line2
        '
        Me.Line2.Border.BottomColor = System.Drawing.Color.Black
        Me.Line2.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.Line2.Border.LeftColor = System.Drawing.Color.Black
        Me.Line2.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.Line2.Border.RightColor = System.Drawing.Color.Black
        Me.Line2.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.Line2.Border.TopColor = System.Drawing.Color.Black
        Me.Line2.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.Line2.Height = 0.735!
        Me.Line2.Left = 0.0!
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 0.0!
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 0.0!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.735!
        '
        'imgDealerBitmap1
        '
        Me.imgDealerBitmap1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgDealerBitmap1.Border.BottomColor = System.Drawing.Color.Black
        Me.imgDealerBitmap1.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap1.Border.LeftColor = System.Drawing.Color.Black
        Me.imgDealerBitmap1.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap1.Border.RightColor = System.Drawing.Color.Black
        Me.imgDealerBitmap1.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap1.Border.TopColor = System.Drawing.Color.Black
        Me.imgDealerBitmap1.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap1.Height = 0.6875!
        Me.imgDealerBitmap1.Image = Nothing
        Me.imgDealerBitmap1.ImageData = Nothing
        Me.imgDealerBitmap1.Left = 6.375!
        Me.imgDealerBitmap1.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgDealerBitmap1.LineWeight = 0.0!
        Me.imgDealerBitmap1.Name = "imgDealerBitmap1"
        Me.imgDealerBitmap1.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopRight
        Me.imgDealerBitmap1.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.imgDealerBitmap1.Top = 0.0!
        Me.imgDealerBitmap1.Width = 1.15625!
        '
        'imgDealerBitmap2
        '
        Me.imgDealerBitmap2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgDealerBitmap2.Border.BottomColor = System.Drawing.Color.Black
        Me.imgDealerBitmap2.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap2.Border.LeftColor = System.Drawing.Color.Black
        Me.imgDealerBitmap2.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap2.Border.RightColor = System.Drawing.Color.Black
        Me.imgDealerBitmap2.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap2.Border.TopColor = System.Drawing.Color.Black
        Me.imgDealerBitmap2.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap2.Height = 0.6875!
        Me.imgDealerBitmap2.Image = Nothing
        Me.imgDealerBitmap2.ImageData = Nothing
        Me.imgDealerBitmap2.Left = 5.1875!
        Me.imgDealerBitmap2.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgDealerBitmap2.LineWeight = 0.0!
        Me.imgDealerBitmap2.Name = "imgDealerBitmap2"
        Me.imgDealerBitmap2.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopRight
        Me.imgDealerBitmap2.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.imgDealerBitmap2.Top = 0.0!
        Me.imgDealerBitmap2.Width = 1.15625!
        '
        'imgDealerBitmap3
        '
        Me.imgDealerBitmap3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgDealerBitmap3.Border.BottomColor = System.Drawing.Color.Black
        Me.imgDealerBitmap3.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap3.Border.LeftColor = System.Drawing.Color.Black
        Me.imgDealerBitmap3.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap3.Border.RightColor = System.Drawing.Color.Black
        Me.imgDealerBitmap3.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap3.Border.TopColor = System.Drawing.Color.Black
        Me.imgDealerBitmap3.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.imgDealerBitmap3.Height = 0.6875!
        Me.imgDealerBitmap3.Image = Nothing
        Me.imgDealerBitmap3.ImageData = Nothing
        Me.imgDealerBitmap3.Left = 4.001!
        Me.imgDealerBitmap3.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgDealerBitmap3.LineWeight = 0.0!
        Me.imgDealerBitmap3.Name = "imgDealerBitmap3"
        Me.imgDealerBitmap3.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopRight
        Me.imgDealerBitmap3.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.imgDealerBitmap3.Top = 0.0!
        Me.imgDealerBitmap3.Width = 1.15625!
        '
        'txtFarmTradingNamePaddock
        '
        Me.txtFarmTradingNamePaddock.Border.BottomColor = System.Drawing.Color.Black
        Me.txtFarmTradingNamePaddock.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.txtFarmTradingNamePaddock.Border.LeftColor = System.Drawing.Color.Black
        Me.txtFarmTradingNamePaddock.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.txtFarmTradingNamePaddock.Border.RightColor = System.Drawing.Color.Black
        Me.txtFarmTradingNamePaddock.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.txtFarmTradingNamePaddock.Border.TopColor = System.Drawing.Color.Black
        Me.txtFarmTradingNamePaddock.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.txtFarmTradingNamePaddock.CanGrow = False
        Me.txtFarmTradingNamePaddock.Height = 0.46875!
        Me.txtFarmTradingNamePaddock.Left = 2.6875!
        Me.txtFarmTradingNamePaddock.Name = "txtFarmTradingNamePaddock"
        Me.txtFarmTradingNamePaddock.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9pt; "
        Me.txtFarmTradingNamePaddock.Text = "<<FarmTradingName, Date, Recommendation Name >>"
        Me.txtFarmTradingNamePaddock.Top = 0.0!
        Me.txtFarmTradingNamePaddock.Width = 2.46875!
        '
        'ReportInfo_PageDetail
        '
        Me.ReportInfo_PageDetail.Border.BottomColor = System.Drawing.Color.Black
        Me.ReportInfo_PageDetail.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.ReportInfo_PageDetail.Border.LeftColor = System.Drawing.Color.Black
        Me.ReportInfo_PageDetail.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.ReportInfo_PageDetail.Border.RightColor = System.Drawing.Color.Black
        Me.ReportInfo_PageDetail.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.ReportInfo_PageDetail.Border.TopColor = System.Drawing.Color.Black
        Me.ReportInfo_PageDetail.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.ReportInfo_PageDetail.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo_PageDetail.Height = 0.125!
        Me.ReportInfo_PageDetail.Left = 5.84375!
        Me.ReportInfo_PageDetail.Name = "ReportInfo_PageDetail"
        Me.ReportInfo_PageDetail.Style = "text-align: right; font-size: 6.75pt; "
        Me.ReportInfo_PageDetail.Top = 0.3958333!
        Me.ReportInfo_PageDetail.Width = 1.188!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_NMSwww, Me.text_QUASARENSupport, Me.picture_QUASAREN, Me.ReportInfo_PageDetail, Me.txtPaddockName})
        Me.PageFooter.Height = 0.6666667!
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Visible = False
        '
        'text_NMSwww
        '
        Me.text_NMSwww.Border.BottomColor = System.Drawing.Color.Black
        Me.text_NMSwww.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.text_NMSwww.Border.LeftColor = System.Drawing.Color.Black
        Me.text_NMSwww.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.text_NMSwww.Border.RightColor = System.Drawing.Color.Black
        Me.text_NMSwww.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.text_NMSwww.Border.TopColor = System.Drawing.Color.Black
        Me.text_NMSwww.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.text_NMSwww.Height = 0.3125!
        Me.text_NMSwww.Left = 5.65625!
        Me.text_NMSwww.Name = "text_NMSwww"
        Me.text_NMSwww.Style = "ddo-char-set: 0; text-align: right; font-size: 6pt; vertical-align: middle; "
        Me.text_NMSwww.Text = "http://www.daltarex.com.au"
        Me.text_NMSwww.Top = 0.0625!
        Me.text_NMSwww.Width = 1.375!
        '
        'text_QUASARENSupport
        '
        Me.text_QUASARENSupport.Border.BottomColor = System.Drawing.Color.Black
        Me.text_QUASARENSupport.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.text_QUASARENSupport.Border.LeftColor = System.Drawing.Color.Black
        Me.text_QUASARENSupport.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.text_QUASARENSupport.Border.RightColor = System.Drawing.Color.Black
        Me.text_QUASARENSupport.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.text_QUASARENSupport.Border.TopColor = System.Drawing.Color.Black
        Me.text_QUASARENSupport.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.text_QUASARENSupport.Height = 0.3125!
        Me.text_QUASARENSupport.Left = 0.875!
        Me.text_QUASARENSupport.Name = "text_QUASARENSupport"
        Me.text_QUASARENSupport.Style = "ddo-char-set: 0; text-align: center; font-size: 6pt; vertical-align: middle; "
        Me.text_QUASARENSupport.Text = "Report generated with independant specialist support from DaltaRex Company"
        Me.text_QUASARENSupport.Top = 0.0625!
        Me.text_QUASARENSupport.Width = 4.75!
        '
        'picture_QUASAREN
        '
        Me.picture_QUASAREN.Border.BottomColor = System.Drawing.Color.Black
        Me.picture_QUASAREN.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.picture_QUASAREN.Border.LeftColor = System.Drawing.Color.Black
        Me.picture_QUASAREN.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.picture_QUASAREN.Border.RightColor = System.Drawing.Color.Black
        Me.picture_QUASAREN.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.picture_QUASAREN.Border.TopColor = System.Drawing.Color.Black
        Me.picture_QUASAREN.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.picture_QUASAREN.Height = 0.625!
        Me.picture_QUASAREN.Image = CType(resources.GetObject("picture_QUASAREN.Image"), System.Drawing.Image)
        Me.picture_QUASAREN.ImageData = CType(resources.GetObject("picture_QUASAREN.ImageData"), System.IO.Stream)
        Me.picture_QUASAREN.Left = 0.0!
        Me.picture_QUASAREN.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.picture_QUASAREN.LineWeight = 0.0!
        Me.picture_QUASAREN.Name = "picture_QUASAREN"
        Me.picture_QUASAREN.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.picture_QUASAREN.Top = 0.0!
        Me.picture_QUASAREN.Width = 0.75!
        '
        'txtPaddockName
        '
        Me.txtPaddockName.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPaddockName.Border.BottomStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.txtPaddockName.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPaddockName.Border.LeftStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.txtPaddockName.Border.RightColor = System.Drawing.Color.Black
        Me.txtPaddockName.Border.RightStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.txtPaddockName.Border.TopColor = System.Drawing.Color.Black
        Me.txtPaddockName.Border.TopStyle = CType(DataDynamics.ActiveReports.BorderLineStyle.None, DataDynamics.ActiveReports.BorderLineStyle)
        Me.txtPaddockName.Height = 0.125!
        Me.txtPaddockName.Left = 3.302083!
        Me.txtPaddockName.Name = "txtPaddockName"
        Me.txtPaddockName.Style = "text-align: right; font-size: 6.75pt; "
        Me.txtPaddockName.Text = Nothing
        Me.txtPaddockName.Top = 0.3958333!
        Me.txtPaddockName.Width = 2.5!
        '
        'rptRecommendShort
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.510417!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-" & _
                    "size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-" & _
                    "size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFarmTradingNamePaddock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo_PageDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_QUASARENSupport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_QUASAREN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddockName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
