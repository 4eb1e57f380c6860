Partial Public Class rptNPlanNCotton2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Friend WithEvents text_SLow As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_SHigh As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5Barcode As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5DepthTo As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5DepthFrom As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5BulkDensity As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5NO3 As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5NH4 As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5OC As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_MineralN5 As DataDynamics.ActiveReports.TextBox

    Friend WithEvents text_S5DepthWeighting As DataDynamics.ActiveReports.TextBox

    Private WithEvents text_Comments As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Creates the sections and controls; InitializeComponentPart2 to Part5 lay them out.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.imgDealerBitmap3 = New DataDynamics.ActiveReports.Picture
        Me.text_GNDLow = New DataDynamics.ActiveReports.TextBox
        Me.text_CNDLow = New DataDynamics.ActiveReports.TextBox
        Me.text_SMNLow = New DataDynamics.ActiveReports.TextBox
        Me.text_RCLow = New DataDynamics.ActiveReports.TextBox
        Me.text_SMCLow = New DataDynamics.ActiveReports.TextBox
        Me.text_MCLow = New DataDynamics.ActiveReports.TextBox
        Me.text_EstTotalNLow = New DataDynamics.ActiveReports.TextBox
        Me.text_CNRLow = New DataDynamics.ActiveReports.TextBox
        Me.text_GNDHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_CNDHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_SMNHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_RCHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_SMCHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_MCHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_EstTotalNHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_CNRHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label52 = New DataDynamics.ActiveReports.Label
        Me.Label53 = New DataDynamics.ActiveReports.Label
        Me.Label54 = New DataDynamics.ActiveReports.Label
        Me.Label55 = New DataDynamics.ActiveReports.Label
        Me.text_TargetYieldLow = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetYieldHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetProteinLow = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetProteinHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_EstimatedNTELow = New DataDynamics.ActiveReports.TextBox
        Me.text_EstimatedNTEHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label56 = New DataDynamics.ActiveReports.Label
        Me.text_EstimatedNinTops = New DataDynamics.ActiveReports.TextBox
        Me.text_EstimatedNinTopsLow = New DataDynamics.ActiveReports.TextBox
        Me.text_EstimatedNinTopsHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label58 = New DataDynamics.ActiveReports.Label
        Me.Label61 = New DataDynamics.ActiveReports.Label
        Me.text_NRequiredLow = New DataDynamics.ActiveReports.TextBox
        Me.text_NRequired = New DataDynamics.ActiveReports.TextBox
        Me.text_NRequiredHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label63 = New DataDynamics.ActiveReports.Label
        Me.text_S1OC = New DataDynamics.ActiveReports.TextBox
        Me.text_S2OC = New DataDynamics.ActiveReports.TextBox
        Me.text_S3OC = New DataDynamics.ActiveReports.TextBox
        Me.text_S4OC = New DataDynamics.ActiveReports.TextBox
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.text_GrowthStage = New DataDynamics.ActiveReports.TextBox
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.text_SLow = New DataDynamics.ActiveReports.TextBox
        Me.text_SHigh = New DataDynamics.ActiveReports.TextBox
        Me.text_S5Barcode = New DataDynamics.ActiveReports.TextBox
        Me.text_S5DepthTo = New DataDynamics.ActiveReports.TextBox
        Me.text_S5DepthFrom = New DataDynamics.ActiveReports.TextBox
        Me.text_S5BulkDensity = New DataDynamics.ActiveReports.TextBox
        Me.text_S5NO3 = New DataDynamics.ActiveReports.TextBox
        Me.text_S5NH4 = New DataDynamics.ActiveReports.TextBox
        Me.text_S5OC = New DataDynamics.ActiveReports.TextBox
        Me.text_MineralN5 = New DataDynamics.ActiveReports.TextBox
        Me.text_S5DepthWeighting = New DataDynamics.ActiveReports.TextBox
        Me.text_Comments = New DataDynamics.ActiveReports.TextBox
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
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label43 = New DataDynamics.ActiveReports.Label
        Me.Label44 = New DataDynamics.ActiveReports.Label
        Me.Label45 = New DataDynamics.ActiveReports.Label
        Me.Label46 = New DataDynamics.ActiveReports.Label
        Me.Label47 = New DataDynamics.ActiveReports.Label
        Me.Label48 = New DataDynamics.ActiveReports.Label
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.Label42 = New DataDynamics.ActiveReports.Label
        Me.Label50 = New DataDynamics.ActiveReports.Label
        Me.text_TradingName = New DataDynamics.ActiveReports.TextBox
        Me.text_Paddock = New DataDynamics.ActiveReports.TextBox
        Me.text_Address = New DataDynamics.ActiveReports.TextBox
        Me.text_Phone = New DataDynamics.ActiveReports.TextBox
        Me.text_InterpretationDate = New DataDynamics.ActiveReports.TextBox
        Me.text_AdviserName = New DataDynamics.ActiveReports.TextBox
        Me.text_AdvisierPhone = New DataDynamics.ActiveReports.TextBox
        Me.text_Location = New DataDynamics.ActiveReports.TextBox
        Me.text_Crop = New DataDynamics.ActiveReports.TextBox
        Me.text_LocationSoil = New DataDynamics.ActiveReports.TextBox
        Me.text_SampleDate = New DataDynamics.ActiveReports.TextBox
        Me.text_PlantingDate = New DataDynamics.ActiveReports.TextBox
        Me.text_HarvestDate = New DataDynamics.ActiveReports.TextBox
        Me.text_TestDate = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetYield = New DataDynamics.ActiveReports.TextBox
        Me.text_TargetProtein = New DataDynamics.ActiveReports.TextBox
        Me.text_EstimatedNTE = New DataDynamics.ActiveReports.TextBox
        Me.text_GND = New DataDynamics.ActiveReports.TextBox
        Me.text_CND = New DataDynamics.ActiveReports.TextBox
        Me.text_SMN = New DataDynamics.ActiveReports.TextBox
        Me.text_RC = New DataDynamics.ActiveReports.TextBox
        Me.text_SMC = New DataDynamics.ActiveReports.TextBox
        Me.text_MC = New DataDynamics.ActiveReports.TextBox
        Me.text_EstTotalN = New DataDynamics.ActiveReports.TextBox
        Me.text_CNR = New DataDynamics.ActiveReports.TextBox
        Me.text_S1Barcode = New DataDynamics.ActiveReports.TextBox
        Me.text_S2Barcode = New DataDynamics.ActiveReports.TextBox
        Me.text_S1DepthTo = New DataDynamics.ActiveReports.TextBox
        Me.text_S2DepthTo = New DataDynamics.ActiveReports.TextBox
        Me.text_S3DepthTo = New DataDynamics.ActiveReports.TextBox
        Me.text_S1DepthFrom = New DataDynamics.ActiveReports.TextBox
        Me.text_S2DepthFrom = New DataDynamics.ActiveReports.TextBox
        Me.text_S3DepthFrom = New DataDynamics.ActiveReports.TextBox
        Me.text_S4Barcode = New DataDynamics.ActiveReports.TextBox
        Me.text_S4DepthTo = New DataDynamics.ActiveReports.TextBox
        Me.text_S4DepthFrom = New DataDynamics.ActiveReports.TextBox
        Me.text_S3Barcode = New DataDynamics.ActiveReports.TextBox
        Me.text_S1BulkDensity = New DataDynamics.ActiveReports.TextBox
        Me.text_S2BulkDensity = New DataDynamics.ActiveReports.TextBox
        Me.text_S3BulkDensity = New DataDynamics.ActiveReports.TextBox
        Me.text_S4BulkDensity = New DataDynamics.ActiveReports.TextBox
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.text_S1NO3 = New DataDynamics.ActiveReports.TextBox
        Me.text_S2NO3 = New DataDynamics.ActiveReports.TextBox
        Me.text_S3NO3 = New DataDynamics.ActiveReports.TextBox
        Me.text_S4NO3 = New DataDynamics.ActiveReports.TextBox
        Me.Label51 = New DataDynamics.ActiveReports.Label
        Me.text_S1NH4 = New DataDynamics.ActiveReports.TextBox
        Me.text_S2NH4 = New DataDynamics.ActiveReports.TextBox
        Me.text_S3NH4 = New DataDynamics.ActiveReports.TextBox
        Me.text_S4NH4 = New DataDynamics.ActiveReports.TextBox
        Me.picture_NMS = New DataDynamics.ActiveReports.Picture
        Me.text_NMSSupport = New DataDynamics.ActiveReports.TextBox
        Me.text_NMSwww = New DataDynamics.ActiveReports.TextBox
        Me.rtf_Comment = New DataDynamics.ActiveReports.RichTextBox
        Me.text_Description = New DataDynamics.ActiveReports.TextBox
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.text_MineralN1 = New DataDynamics.ActiveReports.TextBox
        Me.text_MineralN2 = New DataDynamics.ActiveReports.TextBox
        Me.text_MineralN3 = New DataDynamics.ActiveReports.TextBox
        Me.text_MineralN4 = New DataDynamics.ActiveReports.TextBox
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.text_S1DepthWeighting = New DataDynamics.ActiveReports.TextBox
        Me.text_S2DepthWeighting = New DataDynamics.ActiveReports.TextBox
        Me.text_S3DepthWeighting = New DataDynamics.ActiveReports.TextBox
        Me.text_S4DepthWeighting = New DataDynamics.ActiveReports.TextBox
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.text_CNRPre = New DataDynamics.ActiveReports.TextBox
        Me.text_CNRPreLow = New DataDynamics.ActiveReports.TextBox
        Me.text_CNRPreHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.text_CNRPost = New DataDynamics.ActiveReports.TextBox
        Me.text_CNRPostLow = New DataDynamics.ActiveReports.TextBox
        Me.text_CNRPostHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.text_P = New DataDynamics.ActiveReports.TextBox
        Me.text_PLow = New DataDynamics.ActiveReports.TextBox
        Me.text_PHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.text_K = New DataDynamics.ActiveReports.TextBox
        Me.text_KLow = New DataDynamics.ActiveReports.TextBox
        Me.text_KHigh = New DataDynamics.ActiveReports.TextBox
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.text_S = New DataDynamics.ActiveReports.TextBox
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_GNDLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNDLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SMNLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_RCLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SMCLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MCLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstTotalNLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNRLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_GNDHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNDHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SMNHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_RCHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SMCHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MCHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstTotalNHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNRHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetYieldLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetYieldHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetProteinLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetProteinHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstimatedNTELow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstimatedNTEHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstimatedNinTops, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstimatedNinTopsLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstimatedNinTopsHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NRequiredLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NRequiredHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S1OC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2OC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3OC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4OC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_GrowthStage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5Barcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5DepthTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5DepthFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5BulkDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5NO3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5NH4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5OC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MineralN5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S5DepthWeighting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Location, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Crop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_LocationSoil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_HarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetYield, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TargetProtein, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstimatedNTE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_GND, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CND, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SMN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_RC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_SMC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_EstTotalN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S1Barcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2Barcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S1DepthTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2DepthTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3DepthTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S1DepthFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2DepthFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3DepthFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4Barcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4DepthTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4DepthFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3Barcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S1BulkDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2BulkDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3BulkDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4BulkDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S1NO3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2NO3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3NO3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4NO3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S1NH4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2NH4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3NH4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4NH4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picture_NMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMSSupport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtf_Comment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MineralN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MineralN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MineralN3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_MineralN4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S1DepthWeighting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S2DepthWeighting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S3DepthWeighting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S4DepthWeighting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNRPre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNRPreLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNRPreHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNRPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNRPostLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_CNRPostHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_PHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_K, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_KHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.imgDealerBitmap3.Name = "imgDealerBitmap3"
        Me.imgDealerBitmap3.Left = 4.0!
        Me.imgDealerBitmap3.Top = 0.0!
        Me.imgDealerBitmap3.Width = 1.0!
        Me.imgDealerBitmap3.Height = 0.6!
        Me.text_MineralN5.Name = "text_MineralN5"
        Me.text_MineralN5.Left = 0.0!
        Me.text_MineralN5.Top = 7.9875!
        Me.text_MineralN5.Width = 0.9!
        Me.text_MineralN5.Height = 0.2!
        Me.text_MineralN5.Style = "font-size: 8pt; "
        Me.text_S5DepthWeighting.Name = "text_S5DepthWeighting"
        Me.text_S5DepthWeighting.Left = 0.9!
        Me.text_S5DepthWeighting.Top = 7.9875!
        Me.text_S5DepthWeighting.Width = 0.9!
        Me.text_S5DepthWeighting.Height = 0.2!
        Me.text_S5DepthWeighting.Style = "font-size: 8pt; "
        Me.picture_Brand.Name = "picture_Brand"
        Me.picture_Brand.Left = 0.0!
        Me.picture_Brand.Top = 0.0!
        Me.picture_Brand.Width = 1.5!
        Me.picture_Brand.Height = 0.6!
        Me.picture_Brand.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 7.0!
        Me.Line2.Y1 = 0.72!
        Me.Line2.Y2 = 0.72!
        Me.lineHoriz.Name = "lineHoriz"
        Me.lineHoriz.X1 = 0.0!
        Me.lineHoriz.X2 = 7.0!
        Me.lineHoriz.Y1 = 0.75!
        Me.lineHoriz.Y2 = 0.75!
        Me.label_ReportTitle.Name = "label_ReportTitle"
        Me.label_ReportTitle.Left = 1.6!
        Me.label_ReportTitle.Top = 0.0!
        Me.label_ReportTitle.Width = 4.0!
        Me.label_ReportTitle.Height = 0.3!
        Me.label_ReportTitle.Style = "font-weight: bold; font-size: 14pt; "
        Me.label_Location.Name = "label_Location"
        Me.label_Location.Left = 1.6!
        Me.label_Location.Top = 0.3!
        Me.label_Location.Width = 4.0!
        Me.label_Location.Height = 0.2!
        Me.label_Location.Style = "font-size: 8pt; "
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
        Me.label_Page.Name = "label_Page"
        Me.label_Page.Left = 1.6!
        Me.label_Page.Top = 0.5!
        Me.label_Page.Width = 2.0!
        Me.label_Page.Height = 0.2!
        Me.label_Page.Style = "font-size: 8pt; "
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Left = 4.5!
        Me.txtPageNumber.Top = 0.5!
        Me.txtPageNumber.Width = 0.25!
        Me.txtPageNumber.Height = 0.2!
        Me.txtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtPageNumber.Visible = False
        Me.txtPageCount.Name = "txtPageCount"
        Me.txtPageCount.Left = 4.8!
        Me.txtPageCount.Top = 0.5!
        Me.txtPageCount.Width = 0.375!
        Me.txtPageCount.Height = 0.2!
        Me.txtPageCount.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageCount.Visible = False
        Me.Label.Name = "Label"
        Me.srptDisclaimer.Name = "srptDisclaimer"
        Me.srptDisclaimer.Left = 0.0!
        Me.srptDisclaimer.Top = 8.2375!
        Me.srptDisclaimer.Width = 7.0!
        Me.srptDisclaimer.Height = 0.2!
        Me.Label1.Name = "Label1"
        Me.Label2.Name = "Label2"
        Me.Label3.Name = "Label3"
        Me.Label4.Name = "Label4"
        Me.Label5.Name = "Label5"
        Me.Label6.Name = "Label6"
        Me.Label7.Name = "Label7"
        Me.Label8.Name = "Label8"
        Me.Label9.Name = "Label9"
        Me.Label10.Name = "Label10"
        Me.Label11.Name = "Label11"
        Me.Label12.Name = "Label12"
        Me.Label13.Name = "Label13"
        Me.Label14.Name = "Label14"
        Me.Label15.Name = "Label15"
        Me.Label16.Name = "Label16"
        Me.Label17.Name = "Label17"
        Me.picture_NMS.Name = "picture_NMS"
        Me.picture_NMS.Left = 0.0!
        Me.picture_NMS.Top = 0.0!
        Me.picture_NMS.Width = 0.3!
        Me.picture_NMS.Height = 0.3!
        Me.text_NMSSupport.Name = "text_NMSSupport"
        Me.text_NMSSupport.Left = 0.35!
        Me.text_NMSSupport.Top = 0.05!
        Me.text_NMSSupport.Width = 4.5!
        Me.text_NMSSupport.Height = 0.2!
        Me.text_NMSSupport.Style = "font-size: 7pt; "
        Me.text_NMSwww.Name = "text_NMSwww"
        Me.text_NMSwww.Left = 5.0!
        Me.text_NMSwww.Top = 0.05!
        Me.text_NMSwww.Width = 1.624!
        Me.text_NMSwww.Height = 0.2!
        Me.text_NMSwww.Style = "font-size: 7pt; text-align: right; "
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.imgDealerBitmap3, Me.picture_Brand, Me.Line2, Me.lineHoriz, Me.label_ReportTitle, Me.label_Location, Me.imgDealerBitmap1, Me.imgDealerBitmap2, Me.label_Page, Me.txtPageNumber, Me.txtPageCount})
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.Height = 0.8!
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_GNDLow, Me.text_CNDLow, Me.text_SMNLow, Me.text_RCLow, Me.text_SMCLow, Me.text_MCLow, Me.text_EstTotalNLow, Me.text_CNRLow, Me.text_GNDHigh, Me.text_CNDHigh, Me.text_SMNHigh, Me.text_RCHigh, Me.text_SMCHigh, Me.text_MCHigh, Me.text_EstTotalNHigh, Me.text_CNRHigh, Me.Label52, Me.Label53, Me.Label54, Me.Label55, Me.text_TargetYieldLow, Me.text_TargetYieldHigh, Me.text_TargetProteinLow, Me.text_TargetProteinHigh, Me.text_EstimatedNTELow, Me.text_EstimatedNTEHigh, Me.Label56, Me.text_EstimatedNinTops, Me.text_EstimatedNinTopsLow, Me.text_EstimatedNinTopsHigh, Me.Label58, Me.Label61, Me.text_NRequiredLow, Me.text_NRequired, Me.text_NRequiredHigh, Me.Label63, Me.text_S1OC, Me.text_S2OC, Me.text_S3OC, Me.text_S4OC, Me.Label22, Me.text_GrowthStage, Me.Label25, Me.text_SLow, Me.text_SHigh, Me.text_S5Barcode, Me.text_S5DepthTo, Me.text_S5DepthFrom, Me.text_S5BulkDensity, Me.text_S5NO3, Me.text_S5NH4, Me.text_S5OC, Me.text_MineralN5, Me.text_S5DepthWeighting, Me.text_Comments, Me.srptDisclaimer, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label23, Me.Label24, Me.Label27, Me.Label43, Me.Label44, Me.Label45, Me.Label46, Me.Label47, Me.Label48, Me.Label49, Me.Label42, Me.Label50, Me.text_TradingName, Me.text_Paddock, Me.text_Address, Me.text_Phone, Me.text_InterpretationDate, Me.text_AdviserName, Me.text_AdvisierPhone, Me.text_Location, Me.text_Crop, Me.text_LocationSoil, Me.text_SampleDate, Me.text_PlantingDate, Me.text_HarvestDate, Me.text_TestDate, Me.text_TargetYield, Me.text_TargetProtein, Me.text_EstimatedNTE, Me.text_GND, Me.text_CND, Me.text_SMN, Me.text_RC, Me.text_SMC, Me.text_MC, Me.text_EstTotalN, Me.text_CNR, Me.text_S1Barcode, Me.text_S2Barcode, Me.text_S1DepthTo, Me.text_S2DepthTo, Me.text_S3DepthTo, Me.text_S1DepthFrom, Me.text_S2DepthFrom, Me.text_S3DepthFrom, Me.text_S4Barcode, Me.text_S4DepthTo, Me.text_S4DepthFrom, Me.text_S3Barcode, Me.text_S1BulkDensity, Me.text_S2BulkDensity, Me.text_S3BulkDensity, Me.text_S4BulkDensity, Me.Label30, Me.text_S1NO3, Me.text_S2NO3, Me.text_S3NO3, Me.text_S4NO3, Me.Label51, Me.text_S1NH4, Me.text_S2NH4, Me.text_S3NH4, Me.text_S4NH4, Me.rtf_Comment, Me.text_Description, Me.Label26, Me.Label28, Me.text_MineralN1, Me.text_MineralN2, Me.text_MineralN3, Me.text_MineralN4, Me.Label29, Me.text_S1DepthWeighting, Me.text_S2DepthWeighting, Me.text_S3DepthWeighting, Me.text_S4DepthWeighting, Me.Label31, Me.text_CNRPre, Me.text_CNRPreLow, Me.text_CNRPreHigh, Me.Label32, Me.text_CNRPost, Me.text_CNRPostLow, Me.text_CNRPostHigh, Me.Label33, Me.text_P, Me.text_PLow, Me.text_PHigh, Me.Label34, Me.text_K, Me.text_KLow, Me.text_KHigh, Me.Label35, Me.text_S})
        Me.Detail.Name = "Detail"
        Me.Detail.Height = 8.4875!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.picture_NMS, Me.text_NMSSupport, Me.text_NMSwww})
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Height = 0.3!
        '
        'rptNPlanNCotton2
        '
        Me.MasterReport = False
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.imgDealerBitmap3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_GNDLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNDLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SMNLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_RCLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SMCLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MCLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstTotalNLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNRLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_GNDHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNDHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SMNHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_RCHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SMCHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MCHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstTotalNHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNRHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetYieldLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetYieldHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetProteinLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetProteinHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstimatedNTELow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstimatedNTEHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstimatedNinTops, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstimatedNinTopsLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstimatedNinTopsHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NRequiredLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NRequired, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NRequiredHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S1OC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2OC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3OC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4OC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_GrowthStage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5Barcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5DepthTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5DepthFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5BulkDensity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5NO3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5NH4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5OC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MineralN5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S5DepthWeighting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Comments, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Paddock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Address, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Phone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_InterpretationDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdviserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_AdvisierPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Location, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Crop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_LocationSoil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_HarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetYield, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TargetProtein, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstimatedNTE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_GND, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CND, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SMN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_RC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_SMC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_EstTotalN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S1Barcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2Barcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S1DepthTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2DepthTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3DepthTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S1DepthFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2DepthFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3DepthFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4Barcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4DepthTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4DepthFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3Barcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S1BulkDensity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2BulkDensity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3BulkDensity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4BulkDensity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S1NO3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2NO3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3NO3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4NO3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S1NH4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2NH4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3NH4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4NH4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picture_NMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMSSupport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_NMSwww, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtf_Comment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MineralN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MineralN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MineralN3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_MineralN4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S1DepthWeighting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S2DepthWeighting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S3DepthWeighting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S4DepthWeighting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNRPre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNRPreLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNRPreHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNRPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNRPostLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_CNRPostHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_PHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_K, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_KHigh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
