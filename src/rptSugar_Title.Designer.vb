Partial Public Class rptSugar_Title
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents text_GpsCoordinates As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Area As DataDynamics.ActiveReports.TextBox
    Private picture_QUASAREN As DataDynamics.ActiveReports.Picture
    Private text_QUASARENSupport As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Creates the sections and the controls the code uses; the report code fills them in.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.text_GpsCoordinates = New DataDynamics.ActiveReports.TextBox
        Me.text_Area = New DataDynamics.ActiveReports.TextBox
        Me.picture_Brand = New DataDynamics.ActiveReports.Picture
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lineHoriz = New DataDynamics.ActiveReports.Line
        Me.label_ReportTitle = New DataDynamics.ActiveReports.Label
        Me.label_Location = New DataDynamics.ActiveReports.Label
        Me.imgDealerBitmap1 = New DataDynamics.ActiveReports.Picture
        Me.imgDealerBitmap2 = New DataDynamics.ActiveReports.Picture
        Me.label_Page = New DataDynamics.ActiveReports.Label
        Me.txtPageNumber = New DataDynamics.ActiveReports.TextBox
        Me.txtPageCount = New DataDynamics.ActiveReports.TextBox
        Me.Label = New DataDynamics.ActiveReports.Label
        Me.srptDisclaimer = New DataDynamics.ActiveReports.SubReport
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.text_TradingName = New DataDynamics.ActiveReports.TextBox
        Me.text_Paddock = New DataDynamics.ActiveReports.TextBox
        Me.text_Address = New DataDynamics.ActiveReports.TextBox
        Me.text_Phone = New DataDynamics.ActiveReports.TextBox
        Me.text_InterpretationDate = New DataDynamics.ActiveReports.TextBox
        Me.text_AdviserName = New DataDynamics.ActiveReports.TextBox
        Me.text_AdvisierPhone = New DataDynamics.ActiveReports.TextBox
        Me.text_ProductCode = New DataDynamics.ActiveReports.TextBox
        Me.text_SamplingDate = New DataDynamics.ActiveReports.TextBox
        Me.text_AnalysisDate = New DataDynamics.ActiveReports.TextBox
        Me.text_Barcode = New DataDynamics.ActiveReports.TextBox
        Me.text_District = New DataDynamics.ActiveReports.TextBox
        Me.text_CropClass = New DataDynamics.ActiveReports.TextBox
        Me.text_DistrictYieldPotential = New DataDynamics.ActiveReports.TextBox
        Me.text_AverageBlockYield = New DataDynamics.ActiveReports.TextBox
        Me.text_Fallow = New DataDynamics.ActiveReports.TextBox
        Me.text_Legume = New DataDynamics.ActiveReports.TextBox
        Me.picture_NMS = New DataDynamics.ActiveReports.Picture
        Me.text_NMSSupport = New DataDynamics.ActiveReports.TextBox
        Me.picture_QUASAREN = New DataDynamics.ActiveReports.Picture
        Me.text_QUASARENSupport = New DataDynamics.ActiveReports.TextBox
        Me.text_NMSwww = New DataDynamics.ActiveReports.TextBox
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.text_Farm = New DataDynamics.ActiveReports.TextBox
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.text_Laboratory = New DataDynamics.ActiveReports.TextBox
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.text_ReportNo = New DataDynamics.ActiveReports.TextBox
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.text_Depth = New DataDynamics.ActiveReports.TextBox
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.text_Harvested = New DataDynamics.ActiveReports.TextBox
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.text_DryMatterRating = New DataDynamics.ActiveReports.TextBox
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.text_IrrigationVolume = New DataDynamics.ActiveReports.TextBox
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.text_NConcentration = New DataDynamics.ActiveReports.TextBox
        Me.text_KConcentration = New DataDynamics.ActiveReports.TextBox
        Me.text_SConcentration = New DataDynamics.ActiveReports.TextBox
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.text_MillByProduct = New DataDynamics.ActiveReports.TextBox
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.text_MillAppRate = New DataDynamics.ActiveReports.TextBox
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.imgDealerBitmap3 = New DataDynamics.ActiveReports.Picture
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.text_Description = New DataDynamics.ActiveReports.TextBox
        Me.label_GpsFormat = New DataDynamics.ActiveReports.Label
        Me.label_GpsGridDatum = New DataDynamics.ActiveReports.Label
        Me.label_GpsCoordinates = New DataDynamics.ActiveReports.Label
        Me.text_GpsFormat = New DataDynamics.ActiveReports.TextBox
        Me.text_GpsGridDatum = New DataDynamics.ActiveReports.TextBox
        CType(Me.text_GpsCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Area, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lineHoriz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_ReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Location, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Page, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.srptDisclaimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ProductCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SamplingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AnalysisDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Barcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_District, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CropClass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_DistrictYieldPotential, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AverageBlockYield, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Fallow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Legume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_NMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMSSupport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_QUASAREN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_QUASARENSupport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Farm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Laboratory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ReportNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Depth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Harvested, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_DryMatterRating, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_IrrigationVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NConcentration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KConcentration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SConcentration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillByProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MillAppRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_GpsFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_GpsGridDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_GpsCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_GpsFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_GpsGridDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'picture_Brand
        '
        Me.picture_Brand.Height = 0.6!
        Me.picture_Brand.Left = 0.0!
        Me.picture_Brand.Name = "picture_Brand"
        Me.picture_Brand.Top = 0.0!
        Me.picture_Brand.Width = 1.5!
        Me.picture_Brand.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'label_ReportTitle
        '
        Me.label_ReportTitle.Height = 0.3!
        Me.label_ReportTitle.Left = 1.6!
        Me.label_ReportTitle.Name = "label_ReportTitle"
        Me.label_ReportTitle.Top = 0.0!
        Me.label_ReportTitle.Width = 4.0!
        Me.label_ReportTitle.Style = "font-weight: bold; font-size: 14pt; "
        '
        'label_Location
        '
        Me.label_Location.Height = 0.2!
        Me.label_Location.Left = 1.6!
        Me.label_Location.Name = "label_Location"
        Me.label_Location.Top = 0.3!
        Me.label_Location.Width = 4.0!
        Me.label_Location.Style = "font-size: 8pt; "
        '
        'label_Page
        '
        Me.label_Page.Height = 0.2!
        Me.label_Page.Left = 1.6!
        Me.label_Page.Name = "label_Page"
        Me.label_Page.Top = 0.5!
        Me.label_Page.Width = 2.0!
        Me.label_Page.Style = "font-size: 8pt; "
        '
        'txtPageNumber
        '
        Me.txtPageNumber.Height = 0.2!
        Me.txtPageNumber.Left = 4.5!
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Top = 0.5!
        Me.txtPageNumber.Width = 0.25!
        Me.txtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtPageNumber.Visible = False
        '
        'txtPageCount
        '
        Me.txtPageCount.Height = 0.2!
        Me.txtPageCount.Left = 4.8!
        Me.txtPageCount.Name = "txtPageCount"
        Me.txtPageCount.Top = 0.5!
        Me.txtPageCount.Width = 0.375!
        Me.txtPageCount.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageCount.Visible = False
        '
        'imgDealerBitmap1
        '
        Me.imgDealerBitmap1.Height = 0.6!
        Me.imgDealerBitmap1.Left = 6.0!
        Me.imgDealerBitmap1.Name = "imgDealerBitmap1"
        Me.imgDealerBitmap1.Top = 0.0!
        Me.imgDealerBitmap1.Width = 1.0!
        '
        'imgDealerBitmap2
        '
        Me.imgDealerBitmap2.Height = 0.6!
        Me.imgDealerBitmap2.Left = 5.0!
        Me.imgDealerBitmap2.Name = "imgDealerBitmap2"
        Me.imgDealerBitmap2.Top = 0.0!
        Me.imgDealerBitmap2.Width = 1.0!
        '
        'imgDealerBitmap3
        '
        Me.imgDealerBitmap3.Height = 0.6!
        Me.imgDealerBitmap3.Left = 4.0!
        Me.imgDealerBitmap3.Name = "imgDealerBitmap3"
        Me.imgDealerBitmap3.Top = 0.0!
        Me.imgDealerBitmap3.Width = 1.0!
        '
        'Line2
        '
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 7.0!
        Me.Line2.Y1 = 0.72!
        Me.Line2.Y2 = 0.72!
        '
        'lineHoriz
        '
        Me.lineHoriz.Name = "lineHoriz"
        Me.lineHoriz.X1 = 0.0!
        Me.lineHoriz.X2 = 7.0!
        Me.lineHoriz.Y1 = 0.75!
        Me.lineHoriz.Y2 = 0.75!
        '
        'Label1
        '
        Me.Label1.Height = 0.2!
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Trading Name"
        Me.Label1.Top = 0.0!
        Me.Label1.Width = 1.15!
        Me.Label1.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_TradingName
        '
        Me.text_TradingName.Height = 0.2!
        Me.text_TradingName.Left = 1.15!
        Me.text_TradingName.Name = "text_TradingName"
        Me.text_TradingName.Top = 0.0!
        Me.text_TradingName.Width = 1.9!
        Me.text_TradingName.Style = "font-size: 8pt; "
        '
        'Label8
        '
        Me.Label8.Height = 0.2!
        Me.Label8.Left = 0.0!
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Farm"
        Me.Label8.Top = 0.2!
        Me.Label8.Width = 1.15!
        Me.Label8.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Farm
        '
        Me.text_Farm.Height = 0.2!
        Me.text_Farm.Left = 1.15!
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.Top = 0.2!
        Me.text_Farm.Width = 1.9!
        Me.text_Farm.Style = "font-size: 8pt; "
        '
        'Label2
        '
        Me.Label2.Height = 0.2!
        Me.Label2.Left = 0.0!
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Paddock"
        Me.Label2.Top = 0.4!
        Me.Label2.Width = 1.15!
        Me.Label2.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Paddock
        '
        Me.text_Paddock.Height = 0.2!
        Me.text_Paddock.Left = 1.15!
        Me.text_Paddock.Name = "text_Paddock"
        Me.text_Paddock.Top = 0.4!
        Me.text_Paddock.Width = 1.9!
        Me.text_Paddock.Style = "font-size: 8pt; "
        '
        'Label3
        '
        Me.Label3.Height = 0.2!
        Me.Label3.Left = 0.0!
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Area (ha)"
        Me.Label3.Top = 0.6!
        Me.Label3.Width = 1.15!
        Me.Label3.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Area
        '
        Me.text_Area.Height = 0.2!
        Me.text_Area.Left = 1.15!
        Me.text_Area.Name = "text_Area"
        Me.text_Area.Top = 0.6!
        Me.text_Area.Width = 1.9!
        Me.text_Area.Style = "font-size: 8pt; "
        '
        'Label4
        '
        Me.Label4.Height = 0.2!
        Me.Label4.Left = 0.0!
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Address"
        Me.Label4.Top = 0.8!
        Me.Label4.Width = 1.15!
        Me.Label4.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Address
        '
        Me.text_Address.Height = 0.2!
        Me.text_Address.Left = 1.15!
        Me.text_Address.Name = "text_Address"
        Me.text_Address.Top = 0.8!
        Me.text_Address.Width = 1.9!
        Me.text_Address.Style = "font-size: 8pt; "
        '
        'Label5
        '
        Me.Label5.Height = 0.2!
        Me.Label5.Left = 0.0!
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Phone"
        Me.Label5.Top = 1.0!
        Me.Label5.Width = 1.15!
        Me.Label5.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Phone
        '
        Me.text_Phone.Height = 0.2!
        Me.text_Phone.Left = 1.15!
        Me.text_Phone.Name = "text_Phone"
        Me.text_Phone.Top = 1.0!
        Me.text_Phone.Width = 1.9!
        Me.text_Phone.Style = "font-size: 8pt; "
        '
        'Label29
        '
        Me.Label29.Height = 0.2!
        Me.Label29.Left = 0.0!
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Recommendation"
        Me.Label29.Top = 1.2!
        Me.Label29.Width = 1.15!
        Me.Label29.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Description
        '
        Me.text_Description.Height = 0.2!
        Me.text_Description.Left = 1.15!
        Me.text_Description.Name = "text_Description"
        Me.text_Description.Top = 1.2!
        Me.text_Description.Width = 1.9!
        Me.text_Description.Style = "font-size: 8pt; "
        '
        'label_GpsFormat
        '
        Me.label_GpsFormat.Height = 0.2!
        Me.label_GpsFormat.Left = 0.0!
        Me.label_GpsFormat.Name = "label_GpsFormat"
        Me.label_GpsFormat.Text = "GPS Format"
        Me.label_GpsFormat.Top = 1.4!
        Me.label_GpsFormat.Width = 1.15!
        Me.label_GpsFormat.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_GpsFormat
        '
        Me.text_GpsFormat.Height = 0.2!
        Me.text_GpsFormat.Left = 1.15!
        Me.text_GpsFormat.Name = "text_GpsFormat"
        Me.text_GpsFormat.Top = 1.4!
        Me.text_GpsFormat.Width = 1.9!
        Me.text_GpsFormat.Style = "font-size: 8pt; "
        '
        'label_GpsGridDatum
        '
        Me.label_GpsGridDatum.Height = 0.2!
        Me.label_GpsGridDatum.Left = 0.0!
        Me.label_GpsGridDatum.Name = "label_GpsGridDatum"
        Me.label_GpsGridDatum.Text = "GPS {1}"
        Me.label_GpsGridDatum.Top = 1.6!
        Me.label_GpsGridDatum.Width = 1.15!
        Me.label_GpsGridDatum.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_GpsGridDatum
        '
        Me.text_GpsGridDatum.Height = 0.2!
        Me.text_GpsGridDatum.Left = 1.15!
        Me.text_GpsGridDatum.Name = "text_GpsGridDatum"
        Me.text_GpsGridDatum.Top = 1.6!
        Me.text_GpsGridDatum.Width = 1.9!
        Me.text_GpsGridDatum.Style = "font-size: 8pt; "
        '
        'label_GpsCoordinates
        '
        Me.label_GpsCoordinates.Height = 0.2!
        Me.label_GpsCoordinates.Left = 0.0!
        Me.label_GpsCoordinates.Name = "label_GpsCoordinates"
        Me.label_GpsCoordinates.Text = "Coordinates"
        Me.label_GpsCoordinates.Top = 1.8!
        Me.label_GpsCoordinates.Width = 1.15!
        Me.label_GpsCoordinates.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_GpsCoordinates
        '
        Me.text_GpsCoordinates.Height = 0.2!
        Me.text_GpsCoordinates.Left = 1.15!
        Me.text_GpsCoordinates.Name = "text_GpsCoordinates"
        Me.text_GpsCoordinates.Top = 1.8!
        Me.text_GpsCoordinates.Width = 1.9!
        Me.text_GpsCoordinates.Style = "font-size: 8pt; "
        '
        'Label6
        '
        Me.Label6.Height = 0.2!
        Me.Label6.Left = 3.15!
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Interpretation Date"
        Me.Label6.Top = 0.0!
        Me.Label6.Width = 1.2!
        Me.Label6.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_InterpretationDate
        '
        Me.text_InterpretationDate.Height = 0.2!
        Me.text_InterpretationDate.Left = 4.35!
        Me.text_InterpretationDate.Name = "text_InterpretationDate"
        Me.text_InterpretationDate.Top = 0.0!
        Me.text_InterpretationDate.Width = 1.55!
        Me.text_InterpretationDate.Style = "font-size: 8pt; "
        '
        'Label7
        '
        Me.Label7.Height = 0.2!
        Me.Label7.Left = 3.15!
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Adviser"
        Me.Label7.Top = 0.2!
        Me.Label7.Width = 1.2!
        Me.Label7.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_AdviserName
        '
        Me.text_AdviserName.Height = 0.2!
        Me.text_AdviserName.Left = 4.35!
        Me.text_AdviserName.Name = "text_AdviserName"
        Me.text_AdviserName.Top = 0.2!
        Me.text_AdviserName.Width = 1.55!
        Me.text_AdviserName.Style = "font-size: 8pt; "
        '
        'Label12
        '
        Me.Label12.Height = 0.2!
        Me.Label12.Left = 3.15!
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Adviser Phone"
        Me.Label12.Top = 0.4!
        Me.Label12.Width = 1.2!
        Me.Label12.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_AdvisierPhone
        '
        Me.text_AdvisierPhone.Height = 0.2!
        Me.text_AdvisierPhone.Left = 4.35!
        Me.text_AdvisierPhone.Name = "text_AdvisierPhone"
        Me.text_AdvisierPhone.Top = 0.4!
        Me.text_AdvisierPhone.Width = 1.55!
        Me.text_AdvisierPhone.Style = "font-size: 8pt; "
        '
        'Label9
        '
        Me.Label9.Height = 0.2!
        Me.Label9.Left = 3.15!
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Laboratory"
        Me.Label9.Top = 0.6!
        Me.Label9.Width = 1.2!
        Me.Label9.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Laboratory
        '
        Me.text_Laboratory.Height = 0.2!
        Me.text_Laboratory.Left = 4.35!
        Me.text_Laboratory.Name = "text_Laboratory"
        Me.text_Laboratory.Top = 0.6!
        Me.text_Laboratory.Width = 1.55!
        Me.text_Laboratory.Style = "font-size: 8pt; "
        '
        'Label13
        '
        Me.Label13.Height = 0.2!
        Me.Label13.Left = 3.15!
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Product Code"
        Me.Label13.Top = 0.8!
        Me.Label13.Width = 1.2!
        Me.Label13.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_ProductCode
        '
        Me.text_ProductCode.Height = 0.2!
        Me.text_ProductCode.Left = 4.35!
        Me.text_ProductCode.Name = "text_ProductCode"
        Me.text_ProductCode.Top = 0.8!
        Me.text_ProductCode.Width = 1.55!
        Me.text_ProductCode.Style = "font-size: 8pt; "
        '
        'Label14
        '
        Me.Label14.Height = 0.2!
        Me.Label14.Left = 3.15!
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Barcode"
        Me.Label14.Top = 1.0!
        Me.Label14.Width = 1.2!
        Me.Label14.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Barcode
        '
        Me.text_Barcode.Height = 0.2!
        Me.text_Barcode.Left = 4.35!
        Me.text_Barcode.Name = "text_Barcode"
        Me.text_Barcode.Top = 1.0!
        Me.text_Barcode.Width = 1.55!
        Me.text_Barcode.Style = "font-size: 8pt; "
        '
        'Label11
        '
        Me.Label11.Height = 0.2!
        Me.Label11.Left = 3.15!
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Report No."
        Me.Label11.Top = 1.2!
        Me.Label11.Width = 1.2!
        Me.Label11.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_ReportNo
        '
        Me.text_ReportNo.Height = 0.2!
        Me.text_ReportNo.Left = 4.35!
        Me.text_ReportNo.Name = "text_ReportNo"
        Me.text_ReportNo.Top = 1.2!
        Me.text_ReportNo.Width = 1.55!
        Me.text_ReportNo.Style = "font-size: 8pt; "
        '
        'Label15
        '
        Me.Label15.Height = 0.2!
        Me.Label15.Left = 3.15!
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Sampling Date"
        Me.Label15.Top = 1.4!
        Me.Label15.Width = 1.2!
        Me.Label15.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_SamplingDate
        '
        Me.text_SamplingDate.Height = 0.2!
        Me.text_SamplingDate.Left = 4.35!
        Me.text_SamplingDate.Name = "text_SamplingDate"
        Me.text_SamplingDate.Top = 1.4!
        Me.text_SamplingDate.Width = 1.55!
        Me.text_SamplingDate.Style = "font-size: 8pt; "
        '
        'Label16
        '
        Me.Label16.Height = 0.2!
        Me.Label16.Left = 3.15!
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Analysis Date"
        Me.Label16.Top = 1.6!
        Me.Label16.Width = 1.2!
        Me.Label16.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_AnalysisDate
        '
        Me.text_AnalysisDate.Height = 0.2!
        Me.text_AnalysisDate.Left = 4.35!
        Me.text_AnalysisDate.Name = "text_AnalysisDate"
        Me.text_AnalysisDate.Top = 1.6!
        Me.text_AnalysisDate.Width = 1.55!
        Me.text_AnalysisDate.Style = "font-size: 8pt; "
        '
        'Label17
        '
        Me.Label17.Height = 0.2!
        Me.Label17.Left = 3.15!
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Depth (cm)"
        Me.Label17.Top = 1.8!
        Me.Label17.Width = 1.2!
        Me.Label17.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Depth
        '
        Me.text_Depth.Height = 0.2!
        Me.text_Depth.Left = 4.35!
        Me.text_Depth.Name = "text_Depth"
        Me.text_Depth.Top = 1.8!
        Me.text_Depth.Width = 1.55!
        Me.text_Depth.Style = "font-size: 8pt; "
        '
        'Label22
        '
        Me.Label22.Height = 0.2!
        Me.Label22.Left = 6.0!
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "District"
        Me.Label22.Top = 0.0!
        Me.Label22.Width = 1.45!
        Me.Label22.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_District
        '
        Me.text_District.Height = 0.2!
        Me.text_District.Left = 7.45!
        Me.text_District.Name = "text_District"
        Me.text_District.Top = 0.0!
        Me.text_District.Width = 1.35!
        Me.text_District.Style = "font-size: 8pt; "
        '
        'Label23
        '
        Me.Label23.Height = 0.2!
        Me.Label23.Left = 6.0!
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Crop Class"
        Me.Label23.Top = 0.2!
        Me.Label23.Width = 1.45!
        Me.Label23.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_CropClass
        '
        Me.text_CropClass.Height = 0.2!
        Me.text_CropClass.Left = 7.45!
        Me.text_CropClass.Name = "text_CropClass"
        Me.text_CropClass.Top = 0.2!
        Me.text_CropClass.Width = 1.35!
        Me.text_CropClass.Style = "font-size: 8pt; "
        '
        'Label24
        '
        Me.Label24.Height = 0.2!
        Me.Label24.Left = 6.0!
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "District Yield Potential"
        Me.Label24.Top = 0.4!
        Me.Label24.Width = 1.45!
        Me.Label24.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_DistrictYieldPotential
        '
        Me.text_DistrictYieldPotential.Height = 0.2!
        Me.text_DistrictYieldPotential.Left = 7.45!
        Me.text_DistrictYieldPotential.Name = "text_DistrictYieldPotential"
        Me.text_DistrictYieldPotential.Top = 0.4!
        Me.text_DistrictYieldPotential.Width = 1.35!
        Me.text_DistrictYieldPotential.Style = "font-size: 8pt; "
        '
        'Label25
        '
        Me.Label25.Height = 0.2!
        Me.Label25.Left = 6.0!
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Average Block Yield"
        Me.Label25.Top = 0.6!
        Me.Label25.Width = 1.45!
        Me.Label25.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_AverageBlockYield
        '
        Me.text_AverageBlockYield.Height = 0.2!
        Me.text_AverageBlockYield.Left = 7.45!
        Me.text_AverageBlockYield.Name = "text_AverageBlockYield"
        Me.text_AverageBlockYield.Top = 0.6!
        Me.text_AverageBlockYield.Width = 1.35!
        Me.text_AverageBlockYield.Style = "font-size: 8pt; "
        '
        'Label26
        '
        Me.Label26.Height = 0.2!
        Me.Label26.Left = 6.0!
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Fallow"
        Me.Label26.Top = 0.8!
        Me.Label26.Width = 1.45!
        Me.Label26.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Fallow
        '
        Me.text_Fallow.Height = 0.2!
        Me.text_Fallow.Left = 7.45!
        Me.text_Fallow.Name = "text_Fallow"
        Me.text_Fallow.Top = 0.8!
        Me.text_Fallow.Width = 1.35!
        Me.text_Fallow.Style = "font-size: 8pt; "
        '
        'Label27
        '
        Me.Label27.Height = 0.2!
        Me.Label27.Left = 6.0!
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Legume Crop"
        Me.Label27.Top = 1.0!
        Me.Label27.Width = 1.45!
        Me.Label27.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Legume
        '
        Me.text_Legume.Height = 0.2!
        Me.text_Legume.Left = 7.45!
        Me.text_Legume.Name = "text_Legume"
        Me.text_Legume.Top = 1.0!
        Me.text_Legume.Width = 1.35!
        Me.text_Legume.Style = "font-size: 8pt; "
        '
        'Label18
        '
        Me.Label18.Height = 0.2!
        Me.Label18.Left = 6.0!
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Legume Harvested"
        Me.Label18.Top = 1.2!
        Me.Label18.Width = 1.45!
        Me.Label18.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_Harvested
        '
        Me.text_Harvested.Height = 0.2!
        Me.text_Harvested.Left = 7.45!
        Me.text_Harvested.Name = "text_Harvested"
        Me.text_Harvested.Top = 1.2!
        Me.text_Harvested.Width = 1.35!
        Me.text_Harvested.Style = "font-size: 8pt; "
        '
        'Label19
        '
        Me.Label19.Height = 0.2!
        Me.Label19.Left = 6.0!
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Dry Matter Rating"
        Me.Label19.Top = 1.4!
        Me.Label19.Width = 1.45!
        Me.Label19.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_DryMatterRating
        '
        Me.text_DryMatterRating.Height = 0.2!
        Me.text_DryMatterRating.Left = 7.45!
        Me.text_DryMatterRating.Name = "text_DryMatterRating"
        Me.text_DryMatterRating.Top = 1.4!
        Me.text_DryMatterRating.Width = 1.35!
        Me.text_DryMatterRating.Style = "font-size: 8pt; "
        '
        'Label20
        '
        Me.Label20.Height = 0.2!
        Me.Label20.Left = 6.0!
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Irrigation Volume"
        Me.Label20.Top = 1.6!
        Me.Label20.Width = 1.45!
        Me.Label20.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_IrrigationVolume
        '
        Me.text_IrrigationVolume.Height = 0.2!
        Me.text_IrrigationVolume.Left = 7.45!
        Me.text_IrrigationVolume.Name = "text_IrrigationVolume"
        Me.text_IrrigationVolume.Top = 1.6!
        Me.text_IrrigationVolume.Width = 1.35!
        Me.text_IrrigationVolume.Style = "font-size: 8pt; "
        '
        'Label21
        '
        Me.Label21.Height = 0.2!
        Me.Label21.Left = 6.0!
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "N Concentration"
        Me.Label21.Top = 1.8!
        Me.Label21.Width = 1.45!
        Me.Label21.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_NConcentration
        '
        Me.text_NConcentration.Height = 0.2!
        Me.text_NConcentration.Left = 7.45!
        Me.text_NConcentration.Name = "text_NConcentration"
        Me.text_NConcentration.Top = 1.8!
        Me.text_NConcentration.Width = 1.35!
        Me.text_NConcentration.Style = "font-size: 8pt; "
        '
        'Label28
        '
        Me.Label28.Height = 0.2!
        Me.Label28.Left = 6.0!
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "K Concentration"
        Me.Label28.Top = 2.0!
        Me.Label28.Width = 1.45!
        Me.Label28.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_KConcentration
        '
        Me.text_KConcentration.Height = 0.2!
        Me.text_KConcentration.Left = 7.45!
        Me.text_KConcentration.Name = "text_KConcentration"
        Me.text_KConcentration.Top = 2.0!
        Me.text_KConcentration.Width = 1.35!
        Me.text_KConcentration.Style = "font-size: 8pt; "
        '
        'Label32
        '
        Me.Label32.Height = 0.2!
        Me.Label32.Left = 6.0!
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "S Concentration"
        Me.Label32.Top = 2.2!
        Me.Label32.Width = 1.45!
        Me.Label32.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_SConcentration
        '
        Me.text_SConcentration.Height = 0.2!
        Me.text_SConcentration.Left = 7.45!
        Me.text_SConcentration.Name = "text_SConcentration"
        Me.text_SConcentration.Top = 2.2!
        Me.text_SConcentration.Width = 1.35!
        Me.text_SConcentration.Style = "font-size: 8pt; "
        '
        'Label33
        '
        Me.Label33.Height = 0.2!
        Me.Label33.Left = 6.0!
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Mill By-product"
        Me.Label33.Top = 2.4!
        Me.Label33.Width = 1.45!
        Me.Label33.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_MillByProduct
        '
        Me.text_MillByProduct.Height = 0.2!
        Me.text_MillByProduct.Left = 7.45!
        Me.text_MillByProduct.Name = "text_MillByProduct"
        Me.text_MillByProduct.Top = 2.4!
        Me.text_MillByProduct.Width = 1.35!
        Me.text_MillByProduct.Style = "font-size: 8pt; "
        '
        'Label34
        '
        Me.Label34.Height = 0.2!
        Me.Label34.Left = 6.0!
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Mill By-product Rate"
        Me.Label34.Top = 2.6!
        Me.Label34.Width = 1.45!
        Me.Label34.Style = "font-weight: bold; font-size: 8pt; "
        '
        'text_MillAppRate
        '
        Me.text_MillAppRate.Height = 0.2!
        Me.text_MillAppRate.Left = 7.45!
        Me.text_MillAppRate.Name = "text_MillAppRate"
        Me.text_MillAppRate.Top = 2.6!
        Me.text_MillAppRate.Width = 1.35!
        Me.text_MillAppRate.Style = "font-size: 8pt; "
        '
        'srptDisclaimer
        '
        Me.srptDisclaimer.Height = 0.2!
        Me.srptDisclaimer.Left = 0.0!
        Me.srptDisclaimer.Name = "srptDisclaimer"
        Me.srptDisclaimer.Top = 2.95!
        Me.srptDisclaimer.Width = 9.0!
        '
        'picture_NMS
        '
        Me.picture_NMS.Height = 0.3!
        Me.picture_NMS.Left = 0.0!
        Me.picture_NMS.Name = "picture_NMS"
        Me.picture_NMS.Top = 0.0!
        Me.picture_NMS.Width = 0.3!
        '
        'text_NMSSupport
        '
        Me.text_NMSSupport.Height = 0.2!
        Me.text_NMSSupport.Left = 0.35!
        Me.text_NMSSupport.Name = "text_NMSSupport"
        Me.text_NMSSupport.Top = 0.05!
        Me.text_NMSSupport.Width = 4.5!
        Me.text_NMSSupport.Style = "font-size: 7pt; "
        '
        'picture_QUASAREN
        '
        Me.picture_QUASAREN.Height = 0.3!
        Me.picture_QUASAREN.Left = 0.0!
        Me.picture_QUASAREN.Name = "picture_QUASAREN"
        Me.picture_QUASAREN.Top = 0.0!
        Me.picture_QUASAREN.Width = 0.3!
        '
        'text_QUASARENSupport
        '
        Me.text_QUASARENSupport.Height = 0.2!
        Me.text_QUASARENSupport.Left = 0.35!
        Me.text_QUASARENSupport.Name = "text_QUASARENSupport"
        Me.text_QUASARENSupport.Top = 0.05!
        Me.text_QUASARENSupport.Width = 4.5!
        Me.text_QUASARENSupport.Style = "font-size: 7pt; "
        '
        'text_NMSwww
        '
        Me.text_NMSwww.Height = 0.2!
        Me.text_NMSwww.Left = 5.0!
        Me.text_NMSwww.Name = "text_NMSwww"
        Me.text_NMSwww.Top = 0.05!
        Me.text_NMSwww.Width = 1.624!
        Me.text_NMSwww.Style = "font-size: 7pt; text-align: right; "
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.picture_Brand, Me.Line2, Me.lineHoriz, Me.label_ReportTitle, Me.label_Location, Me.imgDealerBitmap1, Me.imgDealerBitmap2, Me.label_Page, Me.txtPageNumber, Me.txtPageCount, Me.imgDealerBitmap3})
        Me.PageHeader.Height = 0.8!
        Me.PageHeader.Name = "PageHeader"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.text_TradingName, Me.Label8, Me.text_Farm, Me.Label2, Me.text_Paddock, Me.Label3, Me.text_Area, Me.Label4, Me.text_Address, Me.Label5, Me.text_Phone, Me.Label29, Me.text_Description, Me.label_GpsFormat, Me.text_GpsFormat, Me.label_GpsGridDatum, Me.text_GpsGridDatum, Me.label_GpsCoordinates, Me.text_GpsCoordinates, Me.Label6, Me.text_InterpretationDate, Me.Label7, Me.text_AdviserName, Me.Label12, Me.text_AdvisierPhone, Me.Label9, Me.text_Laboratory, Me.Label13, Me.text_ProductCode, Me.Label14, Me.text_Barcode, Me.Label11, Me.text_ReportNo, Me.Label15, Me.text_SamplingDate, Me.Label16, Me.text_AnalysisDate, Me.Label17, Me.text_Depth, Me.Label22, Me.text_District, Me.Label23, Me.text_CropClass, Me.Label24, Me.text_DistrictYieldPotential, Me.Label25, Me.text_AverageBlockYield, Me.Label26, Me.text_Fallow, Me.Label27, Me.text_Legume, Me.Label18, Me.text_Harvested, Me.Label19, Me.text_DryMatterRating, Me.Label20, Me.text_IrrigationVolume, Me.Label21, Me.text_NConcentration, Me.Label28, Me.text_KConcentration, Me.Label32, Me.text_SConcentration, Me.Label33, Me.text_MillByProduct, Me.Label34, Me.text_MillAppRate, Me.srptDisclaimer})
        Me.Detail.Height = 3.2!
        Me.Detail.Name = "Detail"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.picture_NMS, Me.text_NMSSupport, Me.picture_QUASAREN, Me.text_QUASARENSupport, Me.text_NMSwww})
        Me.PageFooter.Height = 0.3!
        Me.PageFooter.Name = "PageFooter"
        '
        'rptSugar_Title
        '
        Me.MasterReport = False
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.text_GpsCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Area, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lineHoriz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_ReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Location, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Page, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.srptDisclaimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ProductCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SamplingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AnalysisDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Barcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_District, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CropClass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_DistrictYieldPotential, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AverageBlockYield, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Fallow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Legume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_NMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMSSupport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_QUASAREN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_QUASARENSupport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Farm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Laboratory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ReportNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Depth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Harvested, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_DryMatterRating, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_IrrigationVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NConcentration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KConcentration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SConcentration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillByProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MillAppRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_GpsFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_GpsGridDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_GpsCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_GpsFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_GpsGridDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
