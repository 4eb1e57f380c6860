Partial Public Class rptHortiQuick
  Inherits DataDynamics.ActiveReports.ActiveReport3
  'NOTE: The following procedure is required by the Active Reports Designer
  'It can be modified using the Active Reports Designer.
  'Do not modify it using the code editor.
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
  Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
  Private WithEvents Detail As DataDynamics.ActiveReports.Detail
  Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
  Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
  Private txtPageNumber As DataDynamics.ActiveReports.TextBox
  Private txtPageCount As DataDynamics.ActiveReports.TextBox
  Private picture_Brand As DataDynamics.ActiveReports.Picture
  Private lineHoriz As DataDynamics.ActiveReports.Line
  Private imgDealerBitmap1 As DataDynamics.ActiveReports.Picture
  Private txtPageDetail As DataDynamics.ActiveReports.TextBox
  Private txtFarmTradingNamePaddock As DataDynamics.ActiveReports.TextBox
  Private imgDealerBitmap2 As DataDynamics.ActiveReports.Picture
  Private subrptTemplate As DataDynamics.ActiveReports.SubReport
  Private text_NMSwww As DataDynamics.ActiveReports.TextBox
  Private text_NMSSupport As DataDynamics.ActiveReports.TextBox
  Private WithEvents imgDealerBitmap3 As DataDynamics.ActiveReports.Picture
  Friend WithEvents txtPaddockName As DataDynamics.ActiveReports.TextBox
  Friend WithEvents ReportInfo1 As DataDynamics.ActiveReports.ReportInfo
  Private picture_NMS As DataDynamics.ActiveReports.Picture
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptHortiQuick))
    Me.Detail = New DataDynamics.ActiveReports.Detail()
    Me.subrptTemplate = New DataDynamics.ActiveReports.SubReport()
    Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
    Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
    Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
    Me.txtPageNumber = New DataDynamics.ActiveReports.TextBox()
    Me.txtPageCount = New DataDynamics.ActiveReports.TextBox()
    Me.lineHoriz = New DataDynamics.ActiveReports.Line()
    Me.imgDealerBitmap1 = New DataDynamics.ActiveReports.Picture()
    Me.imgDealerBitmap2 = New DataDynamics.ActiveReports.Picture()
    Me.imgDealerBitmap3 = New DataDynamics.ActiveReports.Picture()
    Me.txtFarmTradingNamePaddock = New DataDynamics.ActiveReports.TextBox()
    Me.picture_Brand = New DataDynamics.ActiveReports.Picture()
    Me.txtPageDetail = New DataDynamics.ActiveReports.TextBox()
    Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
    Me.text_NMSwww = New DataDynamics.ActiveReports.TextBox()
    Me.text_NMSSupport = New DataDynamics.ActiveReports.TextBox()
    Me.txtPaddockName = New DataDynamics.ActiveReports.TextBox()
    Me.ReportInfo1 = New DataDynamics.ActiveReports.ReportInfo()
    Me.picture_NMS = New DataDynamics.ActiveReports.Picture()
    CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtFarmTradingNamePaddock, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPageDetail, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.text_NMSSupport, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPaddockName, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picture_NMS, System.ComponentModel.ISupportInitialize).BeginInit()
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
    Me.subrptTemplate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.subrptTemplate.Border.LeftColor = System.Drawing.Color.Black
    Me.subrptTemplate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.subrptTemplate.Border.RightColor = System.Drawing.Color.Black
    Me.subrptTemplate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.subrptTemplate.Border.TopColor = System.Drawing.Color.Black
    Me.subrptTemplate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.subrptTemplate.CloseBorder = False
    Me.subrptTemplate.Height = 0.125!
    Me.subrptTemplate.Left = 0.0!
    Me.subrptTemplate.Name = "subrptTemplate"
    Me.subrptTemplate.Report = Nothing
    Me.subrptTemplate.Top = 0.0!
    Me.subrptTemplate.Width = 8.9!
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
    Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPageNumber, Me.txtPageCount, Me.lineHoriz, Me.imgDealerBitmap1, Me.imgDealerBitmap2, Me.imgDealerBitmap3, Me.txtFarmTradingNamePaddock, Me.picture_Brand})
    Me.PageHeader.Height = 0.7604167!
    Me.PageHeader.Name = "PageHeader"
    '
    'txtPageNumber
    '
    Me.txtPageNumber.Border.BottomColor = System.Drawing.Color.Black
    Me.txtPageNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageNumber.Border.LeftColor = System.Drawing.Color.Black
    Me.txtPageNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageNumber.Border.RightColor = System.Drawing.Color.Black
    Me.txtPageNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageNumber.Border.TopColor = System.Drawing.Color.Black
    Me.txtPageNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageNumber.Height = 0.2!
    Me.txtPageNumber.Left = 4.5!
    Me.txtPageNumber.Name = "txtPageNumber"
    Me.txtPageNumber.Style = "ddo-char-set: 0; text-align: center; font-size: 8pt; "
    Me.txtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
    Me.txtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
    Me.txtPageNumber.Text = Nothing
    Me.txtPageNumber.Top = 0.53125!
    Me.txtPageNumber.Visible = False
    Me.txtPageNumber.Width = 0.25!
    '
    'txtPageCount
    '
    Me.txtPageCount.Border.BottomColor = System.Drawing.Color.Black
    Me.txtPageCount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageCount.Border.LeftColor = System.Drawing.Color.Black
    Me.txtPageCount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageCount.Border.RightColor = System.Drawing.Color.Black
    Me.txtPageCount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageCount.Border.TopColor = System.Drawing.Color.Black
    Me.txtPageCount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageCount.Height = 0.2!
    Me.txtPageCount.Left = 4.78125!
    Me.txtPageCount.Name = "txtPageCount"
    Me.txtPageCount.Style = "ddo-char-set: 0; text-align: center; font-size: 8pt; "
    Me.txtPageCount.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
    Me.txtPageCount.Text = Nothing
    Me.txtPageCount.Top = 0.53125!
    Me.txtPageCount.Visible = False
    Me.txtPageCount.Width = 0.375!
    '
    'lineHoriz
    '
    Me.lineHoriz.Border.BottomColor = System.Drawing.Color.Black
    Me.lineHoriz.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lineHoriz.Border.LeftColor = System.Drawing.Color.Black
    Me.lineHoriz.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lineHoriz.Border.RightColor = System.Drawing.Color.Black
    Me.lineHoriz.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lineHoriz.Border.TopColor = System.Drawing.Color.Black
    Me.lineHoriz.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lineHoriz.Height = 0.0!
    Me.lineHoriz.Left = 0.006944444!
    Me.lineHoriz.LineWeight = 1.0!
    Me.lineHoriz.Name = "lineHoriz"
    Me.lineHoriz.Top = 0.735!
    Me.lineHoriz.Width = 8.8125!
    Me.lineHoriz.X1 = 0.006944444!
    Me.lineHoriz.X2 = 8.819445!
    Me.lineHoriz.Y1 = 0.735!
    Me.lineHoriz.Y2 = 0.735!
    '
    'imgDealerBitmap1
    '
    Me.imgDealerBitmap1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.imgDealerBitmap1.Border.BottomColor = System.Drawing.Color.Black
    Me.imgDealerBitmap1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap1.Border.LeftColor = System.Drawing.Color.Black
    Me.imgDealerBitmap1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap1.Border.RightColor = System.Drawing.Color.Black
    Me.imgDealerBitmap1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap1.Border.TopColor = System.Drawing.Color.Black
    Me.imgDealerBitmap1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap1.Height = 0.6875!
    Me.imgDealerBitmap1.Image = Nothing
    Me.imgDealerBitmap1.ImageData = Nothing
    Me.imgDealerBitmap1.Left = 7.71875!
    Me.imgDealerBitmap1.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.imgDealerBitmap1.LineWeight = 0.0!
    Me.imgDealerBitmap1.Name = "imgDealerBitmap1"
    Me.imgDealerBitmap1.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.Center
    Me.imgDealerBitmap1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
    Me.imgDealerBitmap1.Top = 0.0!
    Me.imgDealerBitmap1.Width = 1.15625!
    '
    'imgDealerBitmap2
    '
    Me.imgDealerBitmap2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.imgDealerBitmap2.Border.BottomColor = System.Drawing.Color.Black
    Me.imgDealerBitmap2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap2.Border.LeftColor = System.Drawing.Color.Black
    Me.imgDealerBitmap2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap2.Border.RightColor = System.Drawing.Color.Black
    Me.imgDealerBitmap2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap2.Border.TopColor = System.Drawing.Color.Black
    Me.imgDealerBitmap2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap2.Height = 0.6875!
    Me.imgDealerBitmap2.Image = Nothing
    Me.imgDealerBitmap2.ImageData = Nothing
    Me.imgDealerBitmap2.Left = 6.53125!
    Me.imgDealerBitmap2.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.imgDealerBitmap2.LineWeight = 0.0!
    Me.imgDealerBitmap2.Name = "imgDealerBitmap2"
    Me.imgDealerBitmap2.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.Center
    Me.imgDealerBitmap2.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
    Me.imgDealerBitmap2.Top = 0.0!
    Me.imgDealerBitmap2.Width = 1.15625!
    '
    'imgDealerBitmap3
    '
    Me.imgDealerBitmap3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.imgDealerBitmap3.Border.BottomColor = System.Drawing.Color.Black
    Me.imgDealerBitmap3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap3.Border.LeftColor = System.Drawing.Color.Black
    Me.imgDealerBitmap3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap3.Border.RightColor = System.Drawing.Color.Black
    Me.imgDealerBitmap3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap3.Border.TopColor = System.Drawing.Color.Black
    Me.imgDealerBitmap3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.imgDealerBitmap3.Height = 0.6875!
    Me.imgDealerBitmap3.Image = Nothing
    Me.imgDealerBitmap3.ImageData = Nothing
    Me.imgDealerBitmap3.Left = 5.343!
    Me.imgDealerBitmap3.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.imgDealerBitmap3.LineWeight = 0.0!
    Me.imgDealerBitmap3.Name = "imgDealerBitmap3"
    Me.imgDealerBitmap3.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.Center
    Me.imgDealerBitmap3.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
    Me.imgDealerBitmap3.Top = 0.0!
    Me.imgDealerBitmap3.Width = 1.15625!
    '
    'txtFarmTradingNamePaddock
    '
    Me.txtFarmTradingNamePaddock.Border.BottomColor = System.Drawing.Color.Black
    Me.txtFarmTradingNamePaddock.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtFarmTradingNamePaddock.Border.LeftColor = System.Drawing.Color.Black
    Me.txtFarmTradingNamePaddock.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtFarmTradingNamePaddock.Border.RightColor = System.Drawing.Color.Black
    Me.txtFarmTradingNamePaddock.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtFarmTradingNamePaddock.Border.TopColor = System.Drawing.Color.Black
    Me.txtFarmTradingNamePaddock.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtFarmTradingNamePaddock.CanGrow = False
    Me.txtFarmTradingNamePaddock.Height = 0.46875!
    Me.txtFarmTradingNamePaddock.Left = 2.71875!
    Me.txtFarmTradingNamePaddock.Name = "txtFarmTradingNamePaddock"
    Me.txtFarmTradingNamePaddock.Style = "font-weight: bold; font-size: 9pt; "
    Me.txtFarmTradingNamePaddock.Text = "<<FarmTradingName, Date, Recommendation Name >>"
    Me.txtFarmTradingNamePaddock.Top = 0.03125!
    Me.txtFarmTradingNamePaddock.Width = 3.75!
    '
    'picture_Brand
    '
    Me.picture_Brand.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.picture_Brand.Border.BottomColor = System.Drawing.Color.Black
    Me.picture_Brand.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.picture_Brand.Border.LeftColor = System.Drawing.Color.Black
    Me.picture_Brand.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.picture_Brand.Border.RightColor = System.Drawing.Color.Black
    Me.picture_Brand.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.picture_Brand.Border.TopColor = System.Drawing.Color.Black
    Me.picture_Brand.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.picture_Brand.Height = 0.6875!
    Me.picture_Brand.Image = Nothing
    Me.picture_Brand.ImageData = Nothing
    Me.picture_Brand.Left = 0.0625!
    Me.picture_Brand.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.picture_Brand.LineWeight = 0.0!
    Me.picture_Brand.Name = "picture_Brand"
    Me.picture_Brand.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopLeft
    Me.picture_Brand.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
    Me.picture_Brand.Top = 0.0!
    Me.picture_Brand.Width = 2.625!
    '
    'txtPageDetail
    '
    Me.txtPageDetail.Border.BottomColor = System.Drawing.Color.Black
    Me.txtPageDetail.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageDetail.Border.LeftColor = System.Drawing.Color.Black
    Me.txtPageDetail.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageDetail.Border.RightColor = System.Drawing.Color.Black
    Me.txtPageDetail.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageDetail.Border.TopColor = System.Drawing.Color.Black
    Me.txtPageDetail.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPageDetail.Height = 0.125!
    Me.txtPageDetail.Left = 0.9375!
    Me.txtPageDetail.Name = "txtPageDetail"
    Me.txtPageDetail.Style = "ddo-char-set: 0; text-align: right; font-size: 6.75pt; "
    Me.txtPageDetail.Text = "PageDetail"
    Me.txtPageDetail.Top = 0.1875!
    Me.txtPageDetail.Visible = False
    Me.txtPageDetail.Width = 1.1875!
    '
    'PageFooter
    '
    Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_NMSwww, Me.text_NMSSupport, Me.picture_NMS, Me.txtPageDetail, Me.txtPaddockName, Me.ReportInfo1})
    Me.PageFooter.Height = 0.65625!
    Me.PageFooter.Name = "PageFooter"
    Me.PageFooter.Visible = False
    '
    'text_NMSwww
    '
    Me.text_NMSwww.Border.BottomColor = System.Drawing.Color.Black
    Me.text_NMSwww.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.text_NMSwww.Border.LeftColor = System.Drawing.Color.Black
    Me.text_NMSwww.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.text_NMSwww.Border.RightColor = System.Drawing.Color.Black
    Me.text_NMSwww.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.text_NMSwww.Border.TopColor = System.Drawing.Color.Black
    Me.text_NMSwww.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.text_NMSwww.Height = 0.3125!
    Me.text_NMSwww.Left = 7.291667!
    Me.text_NMSwww.Name = "text_NMSwww"
    Me.text_NMSwww.Style = "text-align: right; font-size: 6pt; vertical-align: middle; "
    Me.text_NMSwww.Text = "http://www.nutrient-advisory.example"
    Me.text_NMSwww.Top = 0.0625!
    Me.text_NMSwww.Width = 1.624!
    '
    'text_NMSSupport
    '
    Me.text_NMSSupport.Border.BottomColor = System.Drawing.Color.Black
    Me.text_NMSSupport.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.text_NMSSupport.Border.LeftColor = System.Drawing.Color.Black
    Me.text_NMSSupport.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.text_NMSSupport.Border.RightColor = System.Drawing.Color.Black
    Me.text_NMSSupport.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.text_NMSSupport.Border.TopColor = System.Drawing.Color.Black
    Me.text_NMSSupport.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.text_NMSSupport.Height = 0.3125!
    Me.text_NMSSupport.Left = 0.84375!
    Me.text_NMSSupport.Name = "text_NMSSupport"
    Me.text_NMSSupport.Style = "text-align: center; font-size: 6pt; vertical-align: middle; "
    Me.text_NMSSupport.Text = "Report generated with independant specialist support from Nutrient Advisory Company"
    Me.text_NMSSupport.Top = 0.0625!
    Me.text_NMSSupport.Width = 6.4375!
    '
    'txtPaddockName
    '
    Me.txtPaddockName.Border.BottomColor = System.Drawing.Color.Black
    Me.txtPaddockName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPaddockName.Border.LeftColor = System.Drawing.Color.Black
    Me.txtPaddockName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPaddockName.Border.RightColor = System.Drawing.Color.Black
    Me.txtPaddockName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPaddockName.Border.TopColor = System.Drawing.Color.Black
    Me.txtPaddockName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.txtPaddockName.Height = 0.125!
    Me.txtPaddockName.Left = 0.844!
    Me.txtPaddockName.Name = "txtPaddockName"
    Me.txtPaddockName.Style = "text-align: left; font-size: 6.75pt; "
    Me.txtPaddockName.Text = Nothing
    Me.txtPaddockName.Top = 0.3958333!
    Me.txtPaddockName.Width = 5.5!
    '
    'ReportInfo1
    '
    Me.ReportInfo1.Border.BottomColor = System.Drawing.Color.Black
    Me.ReportInfo1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.ReportInfo1.Border.LeftColor = System.Drawing.Color.Black
    Me.ReportInfo1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.ReportInfo1.Border.RightColor = System.Drawing.Color.Black
    Me.ReportInfo1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.ReportInfo1.Border.TopColor = System.Drawing.Color.Black
    Me.ReportInfo1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
    Me.ReportInfo1.Height = 0.13!
    Me.ReportInfo1.Left = 6.42!
    Me.ReportInfo1.Name = "ReportInfo1"
    Me.ReportInfo1.Style = "ddo-char-set: 1; text-align: right; font-size: 6.75pt; "
    Me.ReportInfo1.Top = 0.396!
    Me.ReportInfo1.Width = 1.1!
    '
    'picture_NMS
    '
    Me.picture_NMS.Border.BottomColor = System.Drawing.Color.Black
    Me.picture_NMS.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.picture_NMS.Border.LeftColor = System.Drawing.Color.Black
    Me.picture_NMS.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.picture_NMS.Border.RightColor = System.Drawing.Color.Black
    Me.picture_NMS.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.picture_NMS.Border.TopColor = System.Drawing.Color.Black
    Me.picture_NMS.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.picture_NMS.Height = 0.625!
    Me.picture_NMS.Image = CType(resources.GetObject("picture_NMS.Image"), System.Drawing.Image)
    Me.picture_NMS.ImageData = CType(resources.GetObject("picture_NMS.ImageData"), System.IO.Stream)
    Me.picture_NMS.Left = 0.0!
    Me.picture_NMS.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.picture_NMS.LineWeight = 0.0!
    Me.picture_NMS.Name = "picture_NMS"
    Me.picture_NMS.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
    Me.picture_NMS.Top = 0.0!
    Me.picture_NMS.Width = 0.75!
    '
    'rptHortiQuick
    '
    Me.MasterReport = False
    Me.PageSettings.DefaultPaperSize = False
    Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
    Me.PageSettings.PaperHeight = 11.69291!
    Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
    Me.PageSettings.PaperWidth = 8.268056!
    Me.PrintWidth = 8.9375!
    Me.Sections.Add(Me.ReportHeader)
    Me.Sections.Add(Me.PageHeader)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.PageFooter)
    Me.Sections.Add(Me.ReportFooter)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bol" & _
                "d; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight" & _
                ": bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bol" & _
                "d; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
    CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtFarmTradingNamePaddock, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPageDetail, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.text_NMSSupport, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPaddockName, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picture_NMS, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub

End Class
