Partial Public Class rptSodiCalc
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents Label As DataDynamics.ActiveReports.Label
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents Label23 As DataDynamics.ActiveReports.Label
    Private WithEvents label_SodiCalc_SoilpH As DataDynamics.ActiveReports.Label
    Private WithEvents Label26 As DataDynamics.ActiveReports.Label
    Private WithEvents Label27 As DataDynamics.ActiveReports.Label
    Private WithEvents text_TradingName As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Paddock As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Address As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Phone As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AdviserName As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SodiCalc_Depth As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SodiCalc_SoilpH_H2O As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SodiCalc_OC As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SodiCalc_SoilTexture As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SodiCalc_Clay As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_SodiCalc_eCEC As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_BaseESP As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    Friend WithEvents subreport_SodiCalcProduct As DataDynamics.ActiveReports.SubReport
    Private WithEvents subreport_Disclaimer As DataDynamics.ActiveReports.SubReport
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Comments As DataDynamics.ActiveReports.TextBox
    Private WithEvents picture_Brand As DataDynamics.ActiveReports.Picture
    Private WithEvents lineHoriz As DataDynamics.ActiveReports.Line
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents imgDealerBitmap1 As DataDynamics.ActiveReports.Picture
    Private WithEvents imgDealerBitmap2 As DataDynamics.ActiveReports.Picture
    Private WithEvents ReportInfo_PageDetail As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents label_Location As DataDynamics.ActiveReports.Label
    Private WithEvents label_ReportTitle As DataDynamics.ActiveReports.Label
    Private WithEvents text_NMSwww As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_QUASARENSupport As DataDynamics.ActiveReports.TextBox
    Private WithEvents picture_QUASAREN As DataDynamics.ActiveReports.Picture
    Private WithEvents Label25 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_SoilpH_CaCl2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_ExchangeableCa As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_ExchangeableMg As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label24 As DataDynamics.ActiveReports.Label
    Private WithEvents Label30 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_ExchangeableK As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label
    Private WithEvents Label33 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_ExchangeableNa As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label35 As DataDynamics.ActiveReports.Label
    Private WithEvents Label36 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_ExchangeableAl As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label38 As DataDynamics.ActiveReports.Label
    Private WithEvents Label39 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_EC As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label41 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_DispIndex As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label
    Private WithEvents Label31 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_ESP As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_ElectrochemicalStabilityIndex As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label34 As DataDynamics.ActiveReports.Label

    ''' <summary>
    ''' Creates the sections and the controls the code uses; the report code fills them in.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.text_SodiCalc_BaseEMP = New DataDynamics.ActiveReports.TextBox
        Me.Label37 = New DataDynamics.ActiveReports.Label
        Me.Label42 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_EMP = New DataDynamics.ActiveReports.TextBox
        Me.imgDealerBitmap3 = New DataDynamics.ActiveReports.Picture
        Me.Label = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.label_SodiCalc_SoilpH = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.text_TradingName = New DataDynamics.ActiveReports.TextBox
        Me.text_Paddock = New DataDynamics.ActiveReports.TextBox
        Me.text_Address = New DataDynamics.ActiveReports.TextBox
        Me.text_Phone = New DataDynamics.ActiveReports.TextBox
        Me.text_InterpretationDate = New DataDynamics.ActiveReports.TextBox
        Me.text_AdviserName = New DataDynamics.ActiveReports.TextBox
        Me.text_AdvisierPhone = New DataDynamics.ActiveReports.TextBox
        Me.text_SodiCalc_Depth = New DataDynamics.ActiveReports.TextBox
        Me.text_SodiCalc_SoilpH_H2O = New DataDynamics.ActiveReports.TextBox
        Me.text_SodiCalc_OC = New DataDynamics.ActiveReports.TextBox
        Me.text_SodiCalc_SoilTexture = New DataDynamics.ActiveReports.TextBox
        Me.text_SodiCalc_Clay = New DataDynamics.ActiveReports.TextBox
        Me.text_SodiCalc_eCEC = New DataDynamics.ActiveReports.TextBox
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_BaseESP = New DataDynamics.ActiveReports.TextBox
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.subreport_SodiCalcProduct = New DataDynamics.ActiveReports.SubReport
        Me.subreport_Disclaimer = New DataDynamics.ActiveReports.SubReport
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.text_Comments = New DataDynamics.ActiveReports.TextBox
        Me.picture_Brand = New DataDynamics.ActiveReports.Picture
        Me.lineHoriz = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.imgDealerBitmap1 = New DataDynamics.ActiveReports.Picture
        Me.imgDealerBitmap2 = New DataDynamics.ActiveReports.Picture
        Me.ReportInfo_PageDetail = New DataDynamics.ActiveReports.ReportInfo
        Me.label_Location = New DataDynamics.ActiveReports.Label
        Me.label_ReportTitle = New DataDynamics.ActiveReports.Label
        Me.text_NMSwww = New DataDynamics.ActiveReports.TextBox
        Me.text_QUASARENSupport = New DataDynamics.ActiveReports.TextBox
        Me.picture_QUASAREN = New DataDynamics.ActiveReports.Picture
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_SoilpH_CaCl2 = New DataDynamics.ActiveReports.TextBox
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_ExchangeableCa = New DataDynamics.ActiveReports.TextBox
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_ExchangeableMg = New DataDynamics.ActiveReports.TextBox
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_ExchangeableK = New DataDynamics.ActiveReports.TextBox
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_ExchangeableNa = New DataDynamics.ActiveReports.TextBox
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.Label36 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_ExchangeableAl = New DataDynamics.ActiveReports.TextBox
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_EC = New DataDynamics.ActiveReports.TextBox
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_DispIndex = New DataDynamics.ActiveReports.TextBox
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_ESP = New DataDynamics.ActiveReports.TextBox
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_ElectrochemicalStabilityIndex = New DataDynamics.ActiveReports.TextBox
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Label40 = New DataDynamics.ActiveReports.Label
        CType(Me.text_SodiCalc_BaseEMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_EMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_SodiCalc_SoilpH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_Depth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_SoilpH_H2O, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_OC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_SoilTexture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_Clay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_eCEC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_BaseESP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.subreport_SodiCalcProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.subreport_Disclaimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lineHoriz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo_PageDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Location, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_ReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_QUASARENSupport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_QUASAREN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_SoilpH_CaCl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_ExchangeableCa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_ExchangeableMg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_ExchangeableK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_ExchangeableNa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_ExchangeableAl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_EC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_DispIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_ESP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_ElectrochemicalStabilityIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.text_SodiCalc_BaseEMP.Name = "text_SodiCalc_BaseEMP"
        Me.text_SodiCalc_BaseEMP.Left = 0.0!
        Me.text_SodiCalc_BaseEMP.Top = 0.3!
        Me.text_SodiCalc_BaseEMP.Width = 0.9!
        Me.text_SodiCalc_BaseEMP.Height = 0.2!
        Me.text_SodiCalc_BaseEMP.Style = "font-size: 8pt; "
        Me.Label37.Name = "Label37"
        Me.Label42.Name = "Label42"
        Me.text_SodiCalc_EMP.Name = "text_SodiCalc_EMP"
        Me.text_SodiCalc_EMP.Left = 0.9!
        Me.text_SodiCalc_EMP.Top = 0.3!
        Me.text_SodiCalc_EMP.Width = 0.9!
        Me.text_SodiCalc_EMP.Height = 0.2!
        Me.text_SodiCalc_EMP.Style = "font-size: 8pt; "
        Me.imgDealerBitmap3.Name = "imgDealerBitmap3"
        Me.imgDealerBitmap3.Left = 4.0!
        Me.imgDealerBitmap3.Top = 0.0!
        Me.imgDealerBitmap3.Width = 1.0!
        Me.imgDealerBitmap3.Height = 0.6!
        Me.Label.Name = "Label"
        Me.Label1.Name = "Label1"
        Me.Label2.Name = "Label2"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
        Me.Label5.Name = "Label5"
        Me.Label6.Name = "Label6"
        Me.Label7.Name = "Label7"
        Me.Label22.Name = "Label22"
        Me.Label23.Name = "Label23"
        Me.label_SodiCalc_SoilpH.Name = "label_SodiCalc_SoilpH"
        Me.Label26.Name = "Label26"
        Me.Label27.Name = "Label27"
        Me.text_TradingName.Name = "text_TradingName"
        Me.text_TradingName.Left = 1.8!
        Me.text_TradingName.Top = 0.3!
        Me.text_TradingName.Width = 0.9!
        Me.text_TradingName.Height = 0.2!
        Me.text_TradingName.Style = "font-size: 8pt; "
        Me.text_Paddock.Name = "text_Paddock"
        Me.text_Paddock.Left = 2.7!
        Me.text_Paddock.Top = 0.3!
        Me.text_Paddock.Width = 0.9!
        Me.text_Paddock.Height = 0.2!
        Me.text_Paddock.Style = "font-size: 8pt; "
        Me.text_Address.Name = "text_Address"
        Me.text_Address.Left = 3.6!
        Me.text_Address.Top = 0.3!
        Me.text_Address.Width = 0.9!
        Me.text_Address.Height = 0.2!
        Me.text_Address.Style = "font-size: 8pt; "
        Me.text_Phone.Name = "text_Phone"
        Me.text_Phone.Left = 4.5!
        Me.text_Phone.Top = 0.3!
        Me.text_Phone.Width = 0.9!
        Me.text_Phone.Height = 0.2!
        Me.text_Phone.Style = "font-size: 8pt; "
        Me.text_InterpretationDate.Name = "text_InterpretationDate"
        Me.text_InterpretationDate.Left = 5.4!
        Me.text_InterpretationDate.Top = 0.3!
        Me.text_InterpretationDate.Width = 0.9!
        Me.text_InterpretationDate.Height = 0.2!
        Me.text_InterpretationDate.Style = "font-size: 8pt; "
        Me.text_AdviserName.Name = "text_AdviserName"
        Me.text_AdviserName.Left = 6.3!
        Me.text_AdviserName.Top = 0.3!
        Me.text_AdviserName.Width = 0.9!
        Me.text_AdviserName.Height = 0.2!
        Me.text_AdviserName.Style = "font-size: 8pt; "
        Me.text_AdvisierPhone.Name = "text_AdvisierPhone"
        Me.text_AdvisierPhone.Left = 0.0!
        Me.text_AdvisierPhone.Top = 0.5!
        Me.text_AdvisierPhone.Width = 0.9!
        Me.text_AdvisierPhone.Height = 0.2!
        Me.text_AdvisierPhone.Style = "font-size: 8pt; "
        Me.text_SodiCalc_Depth.Name = "text_SodiCalc_Depth"
        Me.text_SodiCalc_Depth.Left = 0.9!
        Me.text_SodiCalc_Depth.Top = 0.5!
        Me.text_SodiCalc_Depth.Width = 0.9!
        Me.text_SodiCalc_Depth.Height = 0.2!
        Me.text_SodiCalc_Depth.Style = "font-size: 8pt; "
        Me.text_SodiCalc_SoilpH_H2O.Name = "text_SodiCalc_SoilpH_H2O"
        Me.text_SodiCalc_SoilpH_H2O.Left = 1.8!
        Me.text_SodiCalc_SoilpH_H2O.Top = 0.5!
        Me.text_SodiCalc_SoilpH_H2O.Width = 0.9!
        Me.text_SodiCalc_SoilpH_H2O.Height = 0.2!
        Me.text_SodiCalc_SoilpH_H2O.Style = "font-size: 8pt; "
        Me.text_SodiCalc_OC.Name = "text_SodiCalc_OC"
        Me.text_SodiCalc_OC.Left = 2.7!
        Me.text_SodiCalc_OC.Top = 0.5!
        Me.text_SodiCalc_OC.Width = 0.9!
        Me.text_SodiCalc_OC.Height = 0.2!
        Me.text_SodiCalc_OC.Style = "font-size: 8pt; "
        Me.text_SodiCalc_SoilTexture.Name = "text_SodiCalc_SoilTexture"
        Me.text_SodiCalc_SoilTexture.Left = 3.6!
        Me.text_SodiCalc_SoilTexture.Top = 0.5!
        Me.text_SodiCalc_SoilTexture.Width = 0.9!
        Me.text_SodiCalc_SoilTexture.Height = 0.2!
        Me.text_SodiCalc_SoilTexture.Style = "font-size: 8pt; "
        Me.text_SodiCalc_Clay.Name = "text_SodiCalc_Clay"
        Me.text_SodiCalc_Clay.Left = 4.5!
        Me.text_SodiCalc_Clay.Top = 0.5!
        Me.text_SodiCalc_Clay.Width = 0.9!
        Me.text_SodiCalc_Clay.Height = 0.2!
        Me.text_SodiCalc_Clay.Style = "font-size: 8pt; "
        Me.text_SodiCalc_eCEC.Name = "text_SodiCalc_eCEC"
        Me.text_SodiCalc_eCEC.Left = 5.4!
        Me.text_SodiCalc_eCEC.Top = 0.5!
        Me.text_SodiCalc_eCEC.Width = 0.9!
        Me.text_SodiCalc_eCEC.Height = 0.2!
        Me.text_SodiCalc_eCEC.Style = "font-size: 8pt; "
        Me.Label9.Name = "Label9"
        Me.text_SodiCalc_BaseESP.Name = "text_SodiCalc_BaseESP"
        Me.text_SodiCalc_BaseESP.Left = 6.3!
        Me.text_SodiCalc_BaseESP.Top = 0.5!
        Me.text_SodiCalc_BaseESP.Width = 0.9!
        Me.text_SodiCalc_BaseESP.Height = 0.2!
        Me.text_SodiCalc_BaseESP.Style = "font-size: 8pt; "
        Me.Label18.Name = "Label18"
        Me.Label19.Name = "Label19"
        Me.Label20.Name = "Label20"
        Me.Label21.Name = "Label21"
        Me.Label29.Name = "Label29"
        Me.subreport_SodiCalcProduct.Name = "subreport_SodiCalcProduct"
        Me.subreport_SodiCalcProduct.Left = 0.0!
        Me.subreport_SodiCalcProduct.Top = 0.75!
        Me.subreport_SodiCalcProduct.Width = 7.0!
        Me.subreport_SodiCalcProduct.Height = 0.2!
        Me.subreport_Disclaimer.Name = "subreport_Disclaimer"
        Me.subreport_Disclaimer.Left = 0.0!
        Me.subreport_Disclaimer.Top = 0.75!
        Me.subreport_Disclaimer.Width = 7.0!
        Me.subreport_Disclaimer.Height = 0.2!
        Me.Label15.Name = "Label15"
        Me.text_Comments.Name = "text_Comments"
        Me.text_Comments.Left = 0.0!
        Me.text_Comments.Top = 0.7!
        Me.text_Comments.Width = 0.9!
        Me.text_Comments.Height = 0.2!
        Me.text_Comments.Style = "font-size: 8pt; "
        Me.picture_Brand.Name = "picture_Brand"
        Me.picture_Brand.Left = 0.0!
        Me.picture_Brand.Top = 0.0!
        Me.picture_Brand.Width = 1.5!
        Me.picture_Brand.Height = 0.6!
        Me.picture_Brand.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.lineHoriz.Name = "lineHoriz"
        Me.lineHoriz.X1 = 0.0!
        Me.lineHoriz.X2 = 7.0!
        Me.lineHoriz.Y1 = 0.75!
        Me.lineHoriz.Y2 = 0.75!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 7.0!
        Me.Line2.Y1 = 0.72!
        Me.Line2.Y2 = 0.72!
        Me.imgDealerBitmap1.Name = "imgDealerBitmap1"
        Me.imgDealerBitmap1.Left = 6.0!
        Me.imgDealerBitmap1.Top = 0.0!
        Me.imgDealerBitmap1.Width = 1.0!
        Me.imgDealerBitmap1.Height = 0.6!
        Me.imgDealerBitmap2.Name = "imgDealerBitmap2"
        Me.imgDealerBitmap2.Left = 5.0!
        Me.imgDealerBitmap2.Top = 0.0!
        Me.imgDealerBitmap2.Width = 1.0!
        Me.imgDealerBitmap2.Height = 0.6!
        Me.ReportInfo_PageDetail.Name = "ReportInfo_PageDetail"
        Me.ReportInfo_PageDetail.Left = 0.9!
        Me.ReportInfo_PageDetail.Top = 0.7!
        Me.ReportInfo_PageDetail.Width = 0.9!
        Me.ReportInfo_PageDetail.Height = 0.2!
        Me.label_Location.Name = "label_Location"
        Me.label_Location.Left = 1.6!
        Me.label_Location.Top = 0.3!
        Me.label_Location.Width = 4.0!
        Me.label_Location.Height = 0.2!
        Me.label_Location.Style = "font-size: 8pt; "
        Me.label_ReportTitle.Name = "label_ReportTitle"
        Me.label_ReportTitle.Left = 1.6!
        Me.label_ReportTitle.Top = 0.0!
        Me.label_ReportTitle.Width = 4.0!
        Me.label_ReportTitle.Height = 0.3!
        Me.label_ReportTitle.Style = "font-weight: bold; font-size: 14pt; "
        Me.text_NMSwww.Name = "text_NMSwww"
        Me.text_NMSwww.Left = 5.0!
        Me.text_NMSwww.Top = 0.05!
        Me.text_NMSwww.Width = 1.624!
        Me.text_NMSwww.Height = 0.2!
        Me.text_NMSwww.Style = "font-size: 7pt; text-align: right; "
        Me.text_QUASARENSupport.Name = "text_QUASARENSupport"
        Me.text_QUASARENSupport.Left = 0.35!
        Me.text_QUASARENSupport.Top = 0.05!
        Me.text_QUASARENSupport.Width = 4.5!
        Me.text_QUASARENSupport.Height = 0.2!
        Me.text_QUASARENSupport.Style = "font-size: 7pt; "
        Me.picture_QUASAREN.Name = "picture_QUASAREN"
        Me.picture_QUASAREN.Left = 0.0!
        Me.picture_QUASAREN.Top = 0.0!
        Me.picture_QUASAREN.Width = 0.3!
        Me.picture_QUASAREN.Height = 0.3!
        Me.Label25.Name = "Label25"
        Me.text_SodiCalc_SoilpH_CaCl2.Name = "text_SodiCalc_SoilpH_CaCl2"
        Me.text_SodiCalc_SoilpH_CaCl2.Left = 1.8!
        Me.text_SodiCalc_SoilpH_CaCl2.Top = 0.7!
        Me.text_SodiCalc_SoilpH_CaCl2.Width = 0.9!
        Me.text_SodiCalc_SoilpH_CaCl2.Height = 0.2!
        Me.text_SodiCalc_SoilpH_CaCl2.Style = "font-size: 8pt; "
        Me.Label10.Name = "Label10"
        Me.text_SodiCalc_ExchangeableCa.Name = "text_SodiCalc_ExchangeableCa"
        Me.text_SodiCalc_ExchangeableCa.Left = 2.7!
        Me.text_SodiCalc_ExchangeableCa.Top = 0.7!
        Me.text_SodiCalc_ExchangeableCa.Width = 0.9!
        Me.text_SodiCalc_ExchangeableCa.Height = 0.2!
        Me.text_SodiCalc_ExchangeableCa.Style = "font-size: 8pt; "
        Me.Label12.Name = "Label12"
        Me.Label13.Name = "Label13"
        Me.text_SodiCalc_ExchangeableMg.Name = "text_SodiCalc_ExchangeableMg"
        Me.text_SodiCalc_ExchangeableMg.Left = 3.6!
        Me.text_SodiCalc_ExchangeableMg.Top = 0.7!
        Me.text_SodiCalc_ExchangeableMg.Width = 0.9!
        Me.text_SodiCalc_ExchangeableMg.Height = 0.2!
        Me.text_SodiCalc_ExchangeableMg.Style = "font-size: 8pt; "
        Me.Label24.Name = "Label24"
        Me.Label30.Name = "Label30"
        Me.text_SodiCalc_ExchangeableK.Name = "text_SodiCalc_ExchangeableK"
        Me.text_SodiCalc_ExchangeableK.Left = 4.5!
        Me.text_SodiCalc_ExchangeableK.Top = 0.7!
        Me.text_SodiCalc_ExchangeableK.Width = 0.9!
        Me.text_SodiCalc_ExchangeableK.Height = 0.2!
        Me.text_SodiCalc_ExchangeableK.Style = "font-size: 8pt; "
        Me.Label32.Name = "Label32"
        Me.Label33.Name = "Label33"
        Me.text_SodiCalc_ExchangeableNa.Name = "text_SodiCalc_ExchangeableNa"
        Me.text_SodiCalc_ExchangeableNa.Left = 5.4!
        Me.text_SodiCalc_ExchangeableNa.Top = 0.7!
        Me.text_SodiCalc_ExchangeableNa.Width = 0.9!
        Me.text_SodiCalc_ExchangeableNa.Height = 0.2!
        Me.text_SodiCalc_ExchangeableNa.Style = "font-size: 8pt; "
        Me.Label35.Name = "Label35"
        Me.Label36.Name = "Label36"
        Me.text_SodiCalc_ExchangeableAl.Name = "text_SodiCalc_ExchangeableAl"
        Me.text_SodiCalc_ExchangeableAl.Left = 6.3!
        Me.text_SodiCalc_ExchangeableAl.Top = 0.7!
        Me.text_SodiCalc_ExchangeableAl.Width = 0.9!
        Me.text_SodiCalc_ExchangeableAl.Height = 0.2!
        Me.text_SodiCalc_ExchangeableAl.Style = "font-size: 8pt; "
        Me.Label38.Name = "Label38"
        Me.Label39.Name = "Label39"
        Me.text_SodiCalc_EC.Name = "text_SodiCalc_EC"
        Me.text_SodiCalc_EC.Left = 0.0!
        Me.text_SodiCalc_EC.Top = 0.9!
        Me.text_SodiCalc_EC.Width = 0.9!
        Me.text_SodiCalc_EC.Height = 0.2!
        Me.text_SodiCalc_EC.Style = "font-size: 8pt; "
        Me.Label41.Name = "Label41"
        Me.Label11.Name = "Label11"
        Me.Label14.Name = "Label14"
        Me.Label8.Name = "Label8"
        Me.Label17.Name = "Label17"
        Me.text_SodiCalc_DispIndex.Name = "text_SodiCalc_DispIndex"
        Me.text_SodiCalc_DispIndex.Left = 0.9!
        Me.text_SodiCalc_DispIndex.Top = 0.9!
        Me.text_SodiCalc_DispIndex.Width = 0.9!
        Me.text_SodiCalc_DispIndex.Height = 0.2!
        Me.text_SodiCalc_DispIndex.Style = "font-size: 8pt; "
        Me.Label28.Name = "Label28"
        Me.Label31.Name = "Label31"
        Me.text_SodiCalc_ESP.Name = "text_SodiCalc_ESP"
        Me.text_SodiCalc_ESP.Left = 1.8!
        Me.text_SodiCalc_ESP.Top = 0.9!
        Me.text_SodiCalc_ESP.Width = 0.9!
        Me.text_SodiCalc_ESP.Height = 0.2!
        Me.text_SodiCalc_ESP.Style = "font-size: 8pt; "
        Me.Label16.Name = "Label16"
        Me.text_SodiCalc_ElectrochemicalStabilityIndex.Name = "text_SodiCalc_ElectrochemicalStabilityIndex"
        Me.text_SodiCalc_ElectrochemicalStabilityIndex.Left = 2.7!
        Me.text_SodiCalc_ElectrochemicalStabilityIndex.Top = 0.9!
        Me.text_SodiCalc_ElectrochemicalStabilityIndex.Width = 0.9!
        Me.text_SodiCalc_ElectrochemicalStabilityIndex.Height = 0.2!
        Me.text_SodiCalc_ElectrochemicalStabilityIndex.Style = "font-size: 8pt; "
        Me.Label34.Name = "Label34"
        Me.Label40.Name = "Label40"
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.imgDealerBitmap3, Me.picture_Brand, Me.lineHoriz, Me.Line2, Me.imgDealerBitmap1, Me.imgDealerBitmap2, Me.ReportInfo_PageDetail, Me.label_Location, Me.label_ReportTitle})
        Me.PageHeader1.Name = "PageHeader1"
        Me.PageHeader1.Height = 0.8!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_SodiCalc_BaseEMP, Me.text_SodiCalc_EMP, Me.text_TradingName, Me.text_Paddock, Me.text_Address, Me.text_Phone, Me.text_InterpretationDate, Me.text_AdviserName, Me.text_AdvisierPhone, Me.text_SodiCalc_Depth, Me.text_SodiCalc_SoilpH_H2O, Me.text_SodiCalc_OC, Me.text_SodiCalc_SoilTexture, Me.text_SodiCalc_Clay, Me.text_SodiCalc_eCEC, Me.text_SodiCalc_BaseESP, Me.subreport_SodiCalcProduct, Me.subreport_Disclaimer, Me.text_Comments, Me.text_SodiCalc_SoilpH_CaCl2, Me.text_SodiCalc_ExchangeableCa, Me.text_SodiCalc_ExchangeableMg, Me.text_SodiCalc_ExchangeableK, Me.text_SodiCalc_ExchangeableNa, Me.text_SodiCalc_ExchangeableAl, Me.text_SodiCalc_EC, Me.text_SodiCalc_DispIndex, Me.text_SodiCalc_ESP, Me.text_SodiCalc_ElectrochemicalStabilityIndex})
        Me.Detail1.Name = "Detail1"
        Me.Detail1.Height = 1.4!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_NMSwww, Me.text_QUASARENSupport, Me.picture_QUASAREN})
        Me.PageFooter1.Name = "PageFooter1"
        Me.PageFooter1.Height = 0.3!
        '
        'rptSodiCalc
        '
        Me.MasterReport = False
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        CType(Me.text_SodiCalc_BaseEMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_EMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_SodiCalc_SoilpH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_Depth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_SoilpH_H2O, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_OC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_SoilTexture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_Clay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_eCEC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_BaseESP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.subreport_SodiCalcProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.subreport_Disclaimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lineHoriz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo_PageDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Location, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_ReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_QUASARENSupport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_QUASAREN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_SoilpH_CaCl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_ExchangeableCa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_ExchangeableMg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_ExchangeableK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_ExchangeableNa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_ExchangeableAl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_EC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_DispIndex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_ESP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_ElectrochemicalStabilityIndex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
