Imports SoilMate.Recommendation
Partial Public Class rptLimeMate

    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Designer variables"
    Private WithEvents picture_Brand As DataDynamics.ActiveReports.Picture
    Private WithEvents lineHoriz As DataDynamics.ActiveReports.Line
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents imgDealerBitmap1 As DataDynamics.ActiveReports.Picture
    Private WithEvents imgDealerBitmap2 As DataDynamics.ActiveReports.Picture
    Private WithEvents ReportInfo_PageDetail As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents text_NMSwww As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_QUASARENSupport As DataDynamics.ActiveReports.TextBox
    Private WithEvents picture_QUASAREN As DataDynamics.ActiveReports.Picture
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
    Private WithEvents label_LimeMate_TargetpH As DataDynamics.ActiveReports.Label
    Private WithEvents Label26 As DataDynamics.ActiveReports.Label
    Private WithEvents Label27 As DataDynamics.ActiveReports.Label
    Private WithEvents Label28 As DataDynamics.ActiveReports.Label
    Private WithEvents text_TradingName As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Paddock As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Address As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Phone As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_InterpretationDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AdviserName As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_AdvisierPhone As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_Depth As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_TargetpH As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_OC As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_SoilTexture As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_Clay As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents text_LimeMate_eCEC As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents text_LimeMate_LimeEffectiveNeutralisingValue As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents text_LimeMate_CalculatedpHBufferCapacity As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_CalculatedBulkDensity As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_RateLime As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_LimeMate_Lime_Cost As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    Private WithEvents Label30 As DataDynamics.ActiveReports.Label
    Private WithEvents Label31 As DataDynamics.ActiveReports.Label
    Private WithEvents Label32 As DataDynamics.ActiveReports.Label
    Private WithEvents Label33 As DataDynamics.ActiveReports.Label
    Friend WithEvents subreport_LimeMateProduct As DataDynamics.ActiveReports.SubReport
    Private WithEvents subreport_Disclaimer As DataDynamics.ActiveReports.SubReport
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents text_Comments As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label16 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents label_Location As DataDynamics.ActiveReports.Label
    Private WithEvents label_ReportTitle As DataDynamics.ActiveReports.Label
    Friend WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents label_SodiCalc_SoilpH As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_SoilpH_H2O As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label25 As DataDynamics.ActiveReports.Label
    Private WithEvents text_SodiCalc_SoilpH_CaCl2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents imgDealerBitmap3 As DataDynamics.ActiveReports.Picture

#End Region

    Public Sub New(ByVal localRecommendationEvaluationCollection As localRecommendationEvaluationCollection, ByVal scenario As Integer)
        MyBase.New()

        'This method is required for the Windows Form Designer.
        Me.InitializeComponent()

        'Define local variables
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection(0)
        m_evaluationModelSMSoilAmendments = m_localRecommendationEvaluationCollection(0).Extra.EvaluationModelSMSoilAmendments
    End Sub

    ''' <summary>
    ''' Creates the sections and the controls the code uses; the report code fills them in.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.picture_Brand = New DataDynamics.ActiveReports.Picture
        Me.lineHoriz = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.imgDealerBitmap1 = New DataDynamics.ActiveReports.Picture
        Me.imgDealerBitmap2 = New DataDynamics.ActiveReports.Picture
        Me.ReportInfo_PageDetail = New DataDynamics.ActiveReports.ReportInfo
        Me.text_NMSwww = New DataDynamics.ActiveReports.TextBox
        Me.text_QUASARENSupport = New DataDynamics.ActiveReports.TextBox
        Me.picture_QUASAREN = New DataDynamics.ActiveReports.Picture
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
        Me.label_LimeMate_TargetpH = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.text_TradingName = New DataDynamics.ActiveReports.TextBox
        Me.text_Paddock = New DataDynamics.ActiveReports.TextBox
        Me.text_Address = New DataDynamics.ActiveReports.TextBox
        Me.text_Phone = New DataDynamics.ActiveReports.TextBox
        Me.text_InterpretationDate = New DataDynamics.ActiveReports.TextBox
        Me.text_AdviserName = New DataDynamics.ActiveReports.TextBox
        Me.text_AdvisierPhone = New DataDynamics.ActiveReports.TextBox
        Me.text_LimeMate_Depth = New DataDynamics.ActiveReports.TextBox
        Me.text_LimeMate_TargetpH = New DataDynamics.ActiveReports.TextBox
        Me.text_LimeMate_OC = New DataDynamics.ActiveReports.TextBox
        Me.text_LimeMate_SoilTexture = New DataDynamics.ActiveReports.TextBox
        Me.text_LimeMate_Clay = New DataDynamics.ActiveReports.TextBox
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.text_LimeMate_eCEC = New DataDynamics.ActiveReports.TextBox
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.text_LimeMate_LimeEffectiveNeutralisingValue = New DataDynamics.ActiveReports.TextBox
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.text_LimeMate_CalculatedpHBufferCapacity = New DataDynamics.ActiveReports.TextBox
        Me.text_LimeMate_CalculatedBulkDensity = New DataDynamics.ActiveReports.TextBox
        Me.text_LimeMate_RateLime = New DataDynamics.ActiveReports.TextBox
        Me.text_LimeMate_Lime_Cost = New DataDynamics.ActiveReports.TextBox
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.subreport_LimeMateProduct = New DataDynamics.ActiveReports.SubReport
        Me.subreport_Disclaimer = New DataDynamics.ActiveReports.SubReport
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.text_Comments = New DataDynamics.ActiveReports.TextBox
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.label_Location = New DataDynamics.ActiveReports.Label
        Me.label_ReportTitle = New DataDynamics.ActiveReports.Label
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox3 = New DataDynamics.ActiveReports.TextBox
        Me.label_SodiCalc_SoilpH = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_SoilpH_H2O = New DataDynamics.ActiveReports.TextBox
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.text_SodiCalc_SoilpH_CaCl2 = New DataDynamics.ActiveReports.TextBox
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.imgDealerBitmap3 = New DataDynamics.ActiveReports.Picture
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lineHoriz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo_PageDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_QUASARENSupport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_QUASAREN, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.label_LimeMate_TargetpH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_Depth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_TargetpH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_OC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_SoilTexture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_Clay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_eCEC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_LimeEffectiveNeutralisingValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_CalculatedpHBufferCapacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_CalculatedBulkDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_RateLime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LimeMate_Lime_Cost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.subreport_LimeMateProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.subreport_Disclaimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_Location, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_ReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label_SodiCalc_SoilpH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_SoilpH_H2O, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SodiCalc_SoilpH_CaCl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ReportInfo_PageDetail.Left = 0.0!
        Me.ReportInfo_PageDetail.Top = 0.3!
        Me.ReportInfo_PageDetail.Width = 0.9!
        Me.ReportInfo_PageDetail.Height = 0.2!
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
        Me.label_LimeMate_TargetpH.Name = "label_LimeMate_TargetpH"
        Me.label_LimeMate_TargetpH.Left = 0.9!
        Me.label_LimeMate_TargetpH.Top = 0.3!
        Me.label_LimeMate_TargetpH.Width = 0.9!
        Me.label_LimeMate_TargetpH.Height = 0.2!
        Me.label_LimeMate_TargetpH.Style = "font-size: 8pt; "
        Me.Label26.Name = "Label26"
        Me.Label27.Name = "Label27"
        Me.Label28.Name = "Label28"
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
        Me.text_LimeMate_Depth.Name = "text_LimeMate_Depth"
        Me.text_LimeMate_Depth.Left = 0.9!
        Me.text_LimeMate_Depth.Top = 0.5!
        Me.text_LimeMate_Depth.Width = 0.9!
        Me.text_LimeMate_Depth.Height = 0.2!
        Me.text_LimeMate_Depth.Style = "font-size: 8pt; "
        Me.text_LimeMate_TargetpH.Name = "text_LimeMate_TargetpH"
        Me.text_LimeMate_TargetpH.Left = 1.8!
        Me.text_LimeMate_TargetpH.Top = 0.5!
        Me.text_LimeMate_TargetpH.Width = 0.9!
        Me.text_LimeMate_TargetpH.Height = 0.2!
        Me.text_LimeMate_TargetpH.Style = "font-size: 8pt; "
        Me.text_LimeMate_OC.Name = "text_LimeMate_OC"
        Me.text_LimeMate_OC.Left = 2.7!
        Me.text_LimeMate_OC.Top = 0.5!
        Me.text_LimeMate_OC.Width = 0.9!
        Me.text_LimeMate_OC.Height = 0.2!
        Me.text_LimeMate_OC.Style = "font-size: 8pt; "
        Me.text_LimeMate_SoilTexture.Name = "text_LimeMate_SoilTexture"
        Me.text_LimeMate_SoilTexture.Left = 3.6!
        Me.text_LimeMate_SoilTexture.Top = 0.5!
        Me.text_LimeMate_SoilTexture.Width = 0.9!
        Me.text_LimeMate_SoilTexture.Height = 0.2!
        Me.text_LimeMate_SoilTexture.Style = "font-size: 8pt; "
        Me.text_LimeMate_Clay.Name = "text_LimeMate_Clay"
        Me.text_LimeMate_Clay.Left = 4.5!
        Me.text_LimeMate_Clay.Top = 0.5!
        Me.text_LimeMate_Clay.Width = 0.9!
        Me.text_LimeMate_Clay.Height = 0.2!
        Me.text_LimeMate_Clay.Style = "font-size: 8pt; "
        Me.Label8.Name = "Label8"
        Me.text_LimeMate_eCEC.Name = "text_LimeMate_eCEC"
        Me.text_LimeMate_eCEC.Left = 5.4!
        Me.text_LimeMate_eCEC.Top = 0.5!
        Me.text_LimeMate_eCEC.Width = 0.9!
        Me.text_LimeMate_eCEC.Height = 0.2!
        Me.text_LimeMate_eCEC.Style = "font-size: 8pt; "
        Me.Label9.Name = "Label9"
        Me.text_LimeMate_LimeEffectiveNeutralisingValue.Name = "text_LimeMate_LimeEffectiveNeutralisingValue"
        Me.text_LimeMate_LimeEffectiveNeutralisingValue.Left = 6.3!
        Me.text_LimeMate_LimeEffectiveNeutralisingValue.Top = 0.5!
        Me.text_LimeMate_LimeEffectiveNeutralisingValue.Width = 0.9!
        Me.text_LimeMate_LimeEffectiveNeutralisingValue.Height = 0.2!
        Me.text_LimeMate_LimeEffectiveNeutralisingValue.Style = "font-size: 8pt; "
        Me.Label10.Name = "Label10"
        Me.Label11.Name = "Label11"
        Me.Label12.Name = "Label12"
        Me.Label13.Name = "Label13"
        Me.Label14.Name = "Label14"
        Me.text_LimeMate_CalculatedpHBufferCapacity.Name = "text_LimeMate_CalculatedpHBufferCapacity"
        Me.text_LimeMate_CalculatedpHBufferCapacity.Left = 0.0!
        Me.text_LimeMate_CalculatedpHBufferCapacity.Top = 0.7!
        Me.text_LimeMate_CalculatedpHBufferCapacity.Width = 0.9!
        Me.text_LimeMate_CalculatedpHBufferCapacity.Height = 0.2!
        Me.text_LimeMate_CalculatedpHBufferCapacity.Style = "font-size: 8pt; "
        Me.text_LimeMate_CalculatedBulkDensity.Name = "text_LimeMate_CalculatedBulkDensity"
        Me.text_LimeMate_CalculatedBulkDensity.Left = 0.9!
        Me.text_LimeMate_CalculatedBulkDensity.Top = 0.7!
        Me.text_LimeMate_CalculatedBulkDensity.Width = 0.9!
        Me.text_LimeMate_CalculatedBulkDensity.Height = 0.2!
        Me.text_LimeMate_CalculatedBulkDensity.Style = "font-size: 8pt; "
        Me.text_LimeMate_RateLime.Name = "text_LimeMate_RateLime"
        Me.text_LimeMate_RateLime.Left = 1.8!
        Me.text_LimeMate_RateLime.Top = 0.7!
        Me.text_LimeMate_RateLime.Width = 0.9!
        Me.text_LimeMate_RateLime.Height = 0.2!
        Me.text_LimeMate_RateLime.Style = "font-size: 8pt; "
        Me.text_LimeMate_Lime_Cost.Name = "text_LimeMate_Lime_Cost"
        Me.text_LimeMate_Lime_Cost.Left = 2.7!
        Me.text_LimeMate_Lime_Cost.Top = 0.7!
        Me.text_LimeMate_Lime_Cost.Width = 0.9!
        Me.text_LimeMate_Lime_Cost.Height = 0.2!
        Me.text_LimeMate_Lime_Cost.Style = "font-size: 8pt; "
        Me.Label18.Name = "Label18"
        Me.Label19.Name = "Label19"
        Me.Label20.Name = "Label20"
        Me.Label21.Name = "Label21"
        Me.Label29.Name = "Label29"
        Me.Label30.Name = "Label30"
        Me.Label31.Name = "Label31"
        Me.Label32.Name = "Label32"
        Me.Label33.Name = "Label33"
        Me.subreport_LimeMateProduct.Name = "subreport_LimeMateProduct"
        Me.subreport_LimeMateProduct.Left = 0.0!
        Me.subreport_LimeMateProduct.Top = 0.95!
        Me.subreport_LimeMateProduct.Width = 7.0!
        Me.subreport_LimeMateProduct.Height = 0.2!
        Me.subreport_Disclaimer.Name = "subreport_Disclaimer"
        Me.subreport_Disclaimer.Left = 0.0!
        Me.subreport_Disclaimer.Top = 0.95!
        Me.subreport_Disclaimer.Width = 7.0!
        Me.subreport_Disclaimer.Height = 0.2!
        Me.Label15.Name = "Label15"
        Me.text_Comments.Name = "text_Comments"
        Me.text_Comments.Left = 3.6!
        Me.text_Comments.Top = 0.7!
        Me.text_Comments.Width = 0.9!
        Me.text_Comments.Height = 0.2!
        Me.text_Comments.Style = "font-size: 8pt; "
        Me.Label16.Name = "Label16"
        Me.Label17.Name = "Label17"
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
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox3.Name = "TextBox3"
        Me.label_SodiCalc_SoilpH.Name = "label_SodiCalc_SoilpH"
        Me.text_SodiCalc_SoilpH_H2O.Name = "text_SodiCalc_SoilpH_H2O"
        Me.text_SodiCalc_SoilpH_H2O.Left = 4.5!
        Me.text_SodiCalc_SoilpH_H2O.Top = 0.7!
        Me.text_SodiCalc_SoilpH_H2O.Width = 0.9!
        Me.text_SodiCalc_SoilpH_H2O.Height = 0.2!
        Me.text_SodiCalc_SoilpH_H2O.Style = "font-size: 8pt; "
        Me.Label25.Name = "Label25"
        Me.text_SodiCalc_SoilpH_CaCl2.Name = "text_SodiCalc_SoilpH_CaCl2"
        Me.text_SodiCalc_SoilpH_CaCl2.Left = 5.4!
        Me.text_SodiCalc_SoilpH_CaCl2.Top = 0.7!
        Me.text_SodiCalc_SoilpH_CaCl2.Width = 0.9!
        Me.text_SodiCalc_SoilpH_CaCl2.Height = 0.2!
        Me.text_SodiCalc_SoilpH_CaCl2.Style = "font-size: 8pt; "
        Me.Shape1.Name = "Shape1"
        Me.imgDealerBitmap3.Name = "imgDealerBitmap3"
        Me.imgDealerBitmap3.Left = 4.0!
        Me.imgDealerBitmap3.Top = 0.0!
        Me.imgDealerBitmap3.Width = 1.0!
        Me.imgDealerBitmap3.Height = 0.6!
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.picture_Brand, Me.lineHoriz, Me.Line2, Me.imgDealerBitmap1, Me.imgDealerBitmap2, Me.ReportInfo_PageDetail, Me.label_Location, Me.label_ReportTitle, Me.imgDealerBitmap3})
        Me.PageHeader1.Name = "PageHeader1"
        Me.PageHeader1.Height = 0.8!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.label_LimeMate_TargetpH, Me.text_TradingName, Me.text_Paddock, Me.text_Address, Me.text_Phone, Me.text_InterpretationDate, Me.text_AdviserName, Me.text_AdvisierPhone, Me.text_LimeMate_Depth, Me.text_LimeMate_TargetpH, Me.text_LimeMate_OC, Me.text_LimeMate_SoilTexture, Me.text_LimeMate_Clay, Me.text_LimeMate_eCEC, Me.text_LimeMate_LimeEffectiveNeutralisingValue, Me.text_LimeMate_CalculatedpHBufferCapacity, Me.text_LimeMate_CalculatedBulkDensity, Me.text_LimeMate_RateLime, Me.text_LimeMate_Lime_Cost, Me.subreport_LimeMateProduct, Me.subreport_Disclaimer, Me.text_Comments, Me.text_SodiCalc_SoilpH_H2O, Me.text_SodiCalc_SoilpH_CaCl2})
        Me.Detail1.Name = "Detail1"
        Me.Detail1.Height = 1.2!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_NMSwww, Me.text_QUASARENSupport, Me.picture_QUASAREN})
        Me.PageFooter1.Name = "PageFooter1"
        Me.PageFooter1.Height = 0.3!
        '
        'rptLimeMate
        '
        Me.MasterReport = False
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        CType(Me.picture_Brand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lineHoriz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo_PageDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_QUASARENSupport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_QUASAREN, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.label_LimeMate_TargetpH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_Depth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_TargetpH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_OC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_SoilTexture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_Clay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_eCEC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_LimeEffectiveNeutralisingValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_CalculatedpHBufferCapacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_CalculatedBulkDensity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_RateLime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LimeMate_Lime_Cost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.subreport_LimeMateProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.subreport_Disclaimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_Location, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_ReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label_SodiCalc_SoilpH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_SoilpH_H2O, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SodiCalc_SoilpH_CaCl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
