Imports SoilMate.Linq
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Windows.Forms.Form
Imports System.Net.Dns
Imports SoilMate.DataLoad
Imports System.Object
Imports C1.Win.C1FlexGrid.C1FlexGridBase


''' <summary>
''' The form for evaluating a recommendation report
''' </summary>
Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardEvaluationSoilMate))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage_RecommendationName = New DevComponents.DotNetBar.WizardPage()
        Me.text_RecommendationName = New System.Windows.Forms.TextBox()
        Me.label_RecommendationName = New System.Windows.Forms.Label()
        Me.text_Barcode = New System.Windows.Forms.TextBox()
        Me.text_PreloggedDescription = New System.Windows.Forms.TextBox()
        Me.label_Barcode = New System.Windows.Forms.Label()
        Me.label_PreloggedDescription = New System.Windows.Forms.Label()
        Me.group_FarmPaddock = New System.Windows.Forms.GroupBox()
        Me.check_OverwriteSoilTexture = New System.Windows.Forms.CheckBox()
        Me.combo_SoilTexture = New System.Windows.Forms.ComboBox()
        Me.label_SoilTexture = New System.Windows.Forms.Label()
        Me.text_PaddockSection = New System.Windows.Forms.TextBox()
        Me.text_GrowingSeasonSeason = New System.Windows.Forms.TextBox()
        Me.text_GrowingSeasonYear = New System.Windows.Forms.TextBox()
        Me.label_GrowingSeason = New System.Windows.Forms.Label()
        Me.text_Paddock = New System.Windows.Forms.TextBox()
        Me.label_Paddock = New System.Windows.Forms.Label()
        Me.text_Farm = New System.Windows.Forms.TextBox()
        Me.label_Farm = New System.Windows.Forms.Label()
        Me.text_Organisation = New System.Windows.Forms.TextBox()
        Me.label_Organisation = New System.Windows.Forms.Label()
        Me.label_PaddockSection = New System.Windows.Forms.Label()
        Me.WizardPage_EvaluationParameters = New DevComponents.DotNetBar.WizardPage()
        Me.date_SowingCotPlant = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.lblSowingDate = New System.Windows.Forms.Label()
        Me.chkRunModel = New System.Windows.Forms.CheckBox()
        Me.group_Evaluation = New System.Windows.Forms.GroupBox()
        Me.text_Location = New System.Windows.Forms.TextBox()
        Me.button_LocationSelect = New System.Windows.Forms.Button()
        Me.combo_LocationSoil = New System.Windows.Forms.ComboBox()
        Me.label_SoilType = New System.Windows.Forms.Label()
        Me.label_Location = New System.Windows.Forms.Label()
        Me.text_Evaluation = New System.Windows.Forms.TextBox()
        Me.label_Evaluation = New System.Windows.Forms.Label()
        Me.button_EvaluationSelect = New System.Windows.Forms.Button()
        Me.WizardPage_GrainModel = New DevComponents.DotNetBar.WizardPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkFavEval = New System.Windows.Forms.CheckBox()
        Me.grid_grainSurface = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1FlexGrid2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.group_GrainSample = New System.Windows.Forms.GroupBox()
        Me.text_OverrideNTransferEfficiencyHigh = New System.Windows.Forms.TextBox()
        Me.text_OverrideNTransferEfficiencyLow = New System.Windows.Forms.TextBox()
        Me.label_OverrideNTransferEfficiency = New System.Windows.Forms.Label()
        Me.text_OverrideNTransferEfficiency = New System.Windows.Forms.TextBox()
        Me.text_GrainTargetOilHigh = New System.Windows.Forms.TextBox()
        Me.text_GrainTargetOilLow = New System.Windows.Forms.TextBox()
        Me.text_GrainTargetOil = New System.Windows.Forms.TextBox()
        Me.lblTargetOil = New System.Windows.Forms.Label()
        Me.text_YieldVariance = New System.Windows.Forms.TextBox()
        Me.chkVariance = New System.Windows.Forms.CheckBox()
        Me.combo_GrowthStage = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chk_InCropN = New System.Windows.Forms.CheckBox()
        Me.text_UptakeEfficiency = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.text_HarvestIndex = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.text_GrainTargetProteinHigh = New System.Windows.Forms.TextBox()
        Me.text_GrainTargetYieldHigh = New System.Windows.Forms.TextBox()
        Me.text_GrainTargetProteinLow = New System.Windows.Forms.TextBox()
        Me.text_GrainTargetYieldLow = New System.Windows.Forms.TextBox()
        Me.date_GrainPlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.date_GrainHarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.date_GrainSampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.Label_HarvestDate = New System.Windows.Forms.Label()
        Me.Label_PlantingDate = New System.Windows.Forms.Label()
        Me.Label_SampleDate = New System.Windows.Forms.Label()
        Me.button_GrainDefaults = New System.Windows.Forms.Button()
        Me.text_GrainTargetProtein = New System.Windows.Forms.TextBox()
        Me.label_GrainTargetProtein = New System.Windows.Forms.Label()
        Me.text_GrainTargetYield = New System.Windows.Forms.TextBox()
        Me.label_GrainTargetYield = New System.Windows.Forms.Label()
        Me.text_GrainBulkDensity = New System.Windows.Forms.TextBox()
        Me.label_GrainBulkDensity = New System.Windows.Forms.Label()
        Me.text_GrainSampleDepthTo = New System.Windows.Forms.TextBox()
        Me.text_GrainSampleDepthFrom = New System.Windows.Forms.TextBox()
        Me.label_GrainDepth = New System.Windows.Forms.Label()
        Me.group_GrainProfileAssociated = New System.Windows.Forms.GroupBox()
        Me.grid_GrainAssociatedProfile = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grid_GrainAssociatedProfile1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.WizardPage_CottonModel = New DevComponents.DotNetBar.WizardPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.text_BuildUpPeriod_K = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.text_BuildUpPeriod_P = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.grid_CottonSurfaceProfile = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1FlexGrid3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.group_CottonProfileAssociated = New System.Windows.Forms.GroupBox()
        Me.grid_CottonAssociatedProfile = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grid_CottonAssociatedProfile1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.group_CottonSample = New System.Windows.Forms.GroupBox()
        Me.text_VarianceCotton = New System.Windows.Forms.TextBox()
        Me.chkVarianceCotton = New System.Windows.Forms.CheckBox()
        Me.lblRegions = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.combo_SoilStructureFactor = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.combo_SoilTypeFactor = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.combo_PreviousCropFactor = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.combo_ProductionType = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.combo_RegionClimate = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.text_CottonTargetYieldHigh = New System.Windows.Forms.TextBox()
        Me.text_CottonTargetYieldLow = New System.Windows.Forms.TextBox()
        Me.date_CottonPlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.date_CottonHarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.date_CottonSampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.text_cottonNAppliedPostplant = New System.Windows.Forms.TextBox()
        Me.label_cottonNAppliedPostplant = New System.Windows.Forms.Label()
        Me.text_cottonNAppliedPreplant = New System.Windows.Forms.TextBox()
        Me.label_cottonNAppliedPreplant = New System.Windows.Forms.Label()
        Me.Label_CottonHarvestDate = New System.Windows.Forms.Label()
        Me.Label_CottonPlantingDate = New System.Windows.Forms.Label()
        Me.Label_CottonSampleDate = New System.Windows.Forms.Label()
        Me.button_CottonDefaults = New System.Windows.Forms.Button()
        Me.text_CottonTargetYield = New System.Windows.Forms.TextBox()
        Me.label_CottonTargetYield = New System.Windows.Forms.Label()
        Me.text_CottonBulkDensity = New System.Windows.Forms.TextBox()
        Me.label_CottonBulkDensity = New System.Windows.Forms.Label()
        Me.text_CottonSampleDepthTo = New System.Windows.Forms.TextBox()
        Me.text_CottonSampleDepthFrom = New System.Windows.Forms.TextBox()
        Me.label_CottonDepth = New System.Windows.Forms.Label()
        Me.combo_CottonCompactionFactor = New System.Windows.Forms.ComboBox()
        Me.label_CottonCompactionFactor = New System.Windows.Forms.Label()
        Me.label_CottonCropType = New System.Windows.Forms.Label()
        Me.combo_CottonCropType = New System.Windows.Forms.ComboBox()
        Me.WizardPage_PaddockHistory = New DevComponents.DotNetBar.WizardPage()
        Me.group_PastPaddockCrop = New System.Windows.Forms.GroupBox()
        Me.combo_PUm3PastPaddockCropID = New System.Windows.Forms.ComboBox()
        Me.label_PUm3PastPaddockCropID = New System.Windows.Forms.Label()
        Me.combo_PUm2PastPaddockCropID = New System.Windows.Forms.ComboBox()
        Me.label_PUm2PastPaddockCropID = New System.Windows.Forms.Label()
        Me.combo_PUm1PastPaddockCropID = New System.Windows.Forms.ComboBox()
        Me.label_PUm1PastPaddockCropID = New System.Windows.Forms.Label()
        Me.group_Manure = New System.Windows.Forms.GroupBox()
        Me.text_PUm4ManureRate = New System.Windows.Forms.TextBox()
        Me.text_PUm3ManureRate = New System.Windows.Forms.TextBox()
        Me.text_PUm2ManureRate = New System.Windows.Forms.TextBox()
        Me.text_PUm1ManureRate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.label_ManureApplication = New System.Windows.Forms.Label()
        Me.label_ManureType = New System.Windows.Forms.Label()
        Me.combo_PUm4ManureApplicationID = New System.Windows.Forms.ComboBox()
        Me.combo_PUm3ManureApplicationID = New System.Windows.Forms.ComboBox()
        Me.combo_PUm2ManureApplicationID = New System.Windows.Forms.ComboBox()
        Me.combo_PUm1ManureApplicationID = New System.Windows.Forms.ComboBox()
        Me.combo_PUm4ManureTypeID = New System.Windows.Forms.ComboBox()
        Me.label_PUm4ManureTypeID = New System.Windows.Forms.Label()
        Me.combo_PUm3ManureTypeID = New System.Windows.Forms.ComboBox()
        Me.label_PUm3ManureTypeID = New System.Windows.Forms.Label()
        Me.combo_PUm2ManureTypeID = New System.Windows.Forms.ComboBox()
        Me.label_PUm2ManureTypeID = New System.Windows.Forms.Label()
        Me.combo_PUm1ManureTypeID = New System.Windows.Forms.ComboBox()
        Me.label_PUm1ManureTypeID = New System.Windows.Forms.Label()
        Me.WizardPage_Advanced = New DevComponents.DotNetBar.WizardPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.label_Associate = New System.Windows.Forms.Label()
        Me.button_LabResultDown = New System.Windows.Forms.Button()
        Me.button_LabResultAdd = New System.Windows.Forms.Button()
        Me.button_LabResultRemove = New System.Windows.Forms.Button()
        Me.button_LabResultUp = New System.Windows.Forms.Button()
        Me.grid_AdvancedLabTestResults = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grid_AdvancedLabTests = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.WizardPage_SugarModel = New DevComponents.DotNetBar.WizardPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboFarm = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.button_DeselectPaddock = New System.Windows.Forms.Button()
        Me.button_SelectPaddock = New System.Windows.Forms.Button()
        Me.lbxSelectedPaddocks = New System.Windows.Forms.ListBox()
        Me.lbxPaddocks = New System.Windows.Forms.ListBox()
        Me.group_Overrides = New System.Windows.Forms.GroupBox()
        Me.label_NonTestedOrganicC = New System.Windows.Forms.Label()
        Me.text_NonTestedNitricK = New System.Windows.Forms.TextBox()
        Me.group_Sample = New System.Windows.Forms.GroupBox()
        Me.Text_ADYP = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.text_ABY = New System.Windows.Forms.TextBox()
        Me.text_DYP = New System.Windows.Forms.TextBox()
        Me.combo_District = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label_DYP = New System.Windows.Forms.Label()
        Me.Label_District = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Combo_DryMassRating = New System.Windows.Forms.ComboBox()
        Me.lblDryMassRating = New System.Windows.Forms.Label()
        Me.Combo_Harvested = New System.Windows.Forms.ComboBox()
        Me.lblharvested = New System.Windows.Forms.Label()
        Me.Combo_LegumeCrop = New System.Windows.Forms.ComboBox()
        Me.Combo_PlantType = New System.Windows.Forms.ComboBox()
        Me.lblLegumeType = New System.Windows.Forms.Label()
        Me.Combo_CropClass = New System.Windows.Forms.ComboBox()
        Me.lblPlantType = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.text_KEstimate = New System.Windows.Forms.TextBox()
        Me.lblKEstimate = New System.Windows.Forms.Label()
        Me.text_SEstimate = New System.Windows.Forms.TextBox()
        Me.lblSEstimate = New System.Windows.Forms.Label()
        Me.text_NEstimate = New System.Windows.Forms.TextBox()
        Me.lblNEstimate = New System.Windows.Forms.Label()
        Me.Text_KConcentration = New System.Windows.Forms.TextBox()
        Me.lblKConcentration = New System.Windows.Forms.Label()
        Me.Text_SConcentration = New System.Windows.Forms.TextBox()
        Me.lblSConcentration = New System.Windows.Forms.Label()
        Me.Text_NConcentration = New System.Windows.Forms.TextBox()
        Me.lblNConcentration = New System.Windows.Forms.Label()
        Me.text_IrrigationVolume = New System.Windows.Forms.TextBox()
        Me.Combo_Irrigation = New System.Windows.Forms.ComboBox()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Combo_MillByProductRate = New System.Windows.Forms.ComboBox()
        Me.combo_MillByProduct = New System.Windows.Forms.ComboBox()
        Me.lblAppRate = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.WizardPage_WAGrain = New DevComponents.DotNetBar.WizardPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtYVWA = New System.Windows.Forms.TextBox()
        Me.chkYVWA = New System.Windows.Forms.CheckBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtTargetYieldHigh = New System.Windows.Forms.TextBox()
        Me.txtTargetYieldLow = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtFutureK = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtFutureP = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtExpectedKPrice = New System.Windows.Forms.TextBox()
        Me.txtExpectedPPrice = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtInterestPeriod = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtInterestRate = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtExpectedGrainPrice = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cboCropType = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtTargetYield = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.WizardPage_WAPasture = New DevComponents.DotNetBar.WizardPage()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtBuildUpPd = New System.Windows.Forms.TextBox()
        Me.cboRainfall = New System.Windows.Forms.ComboBox()
        Me.cboPastureComposition = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSoilBuildUpDepth = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtStockingRateTarget = New System.Windows.Forms.TextBox()
        Me.cboSoilTexture = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.WizardPage_SoilGenericLookup = New DevComponents.DotNetBar.WizardPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.text_ExchangeableHydrogen = New System.Windows.Forms.TextBox()
        Me.text_SodiumBaseSaturation = New System.Windows.Forms.TextBox()
        Me.label_Depth = New System.Windows.Forms.Label()
        Me.WizardPage_Finalise = New DevComponents.DotNetBar.WizardPage()
        Me.lblGeneration = New System.Windows.Forms.Label()
        Me.pbrGeneration = New System.Windows.Forms.ProgressBar()
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.wizard_Main.SuspendLayout()
        Me.WizardPage_RecommendationName.SuspendLayout()
        Me.group_FarmPaddock.SuspendLayout()
        Me.WizardPage_EvaluationParameters.SuspendLayout()
        CType(Me.date_SowingCotPlant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_Evaluation.SuspendLayout()
        Me.WizardPage_GrainModel.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grid_grainSurface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1FlexGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_GrainSample.SuspendLayout()
        CType(Me.date_GrainPlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_GrainHarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_GrainSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_GrainProfileAssociated.SuspendLayout()
        CType(Me.grid_GrainAssociatedProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_GrainAssociatedProfile1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage_CottonModel.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grid_CottonSurfaceProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1FlexGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_CottonProfileAssociated.SuspendLayout()
        CType(Me.grid_CottonAssociatedProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_CottonAssociatedProfile1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_CottonSample.SuspendLayout()
        CType(Me.date_CottonPlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_CottonHarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_CottonSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage_PaddockHistory.SuspendLayout()
        Me.group_PastPaddockCrop.SuspendLayout()
        Me.group_Manure.SuspendLayout()
        Me.WizardPage_Advanced.SuspendLayout()
        CType(Me.grid_AdvancedLabTestResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_AdvancedLabTests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage_SugarModel.SuspendLayout()
        Me.group_Overrides.SuspendLayout()
        Me.group_Sample.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.WizardPage_WAGrain.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.WizardPage_WAPasture.SuspendLayout()
        Me.WizardPage_SoilGenericLookup.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.WizardPage_Finalise.SuspendLayout()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'wizard_Main
        '
        Me.wizard_Main.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.Cursor = System.Windows.Forms.Cursors.Default
        Me.wizard_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wizard_Main.FinishButtonTabIndex = 3
        Me.wizard_Main.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BackColorGradientAngle = 90
        Me.wizard_Main.FooterStyle.BorderBottomWidth = 1
        Me.wizard_Main.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderLeftWidth = 1
        Me.wizard_Main.FooterStyle.BorderRightWidth = 1
        Me.wizard_Main.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Main.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.FooterStyle.BorderTopWidth = 1
        Me.wizard_Main.FooterStyle.Class = ""
        Me.wizard_Main.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wizard_Main.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Main.ForeColor = System.Drawing.SystemColors.ControlText
        Me.wizard_Main.HeaderCaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.wizard_Main.HeaderImage = CType(resources.GetObject("wizard_Main.HeaderImage"), System.Drawing.Image)
        Me.wizard_Main.HeaderImageSize = New System.Drawing.Size(32, 32)
        Me.wizard_Main.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.wizard_Main.HeaderStyle.BackColorGradientAngle = 90
        Me.wizard_Main.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.wizard_Main.HeaderStyle.BorderBottomWidth = 1
        Me.wizard_Main.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.HeaderStyle.BorderLeftWidth = 1
        Me.wizard_Main.HeaderStyle.BorderRightWidth = 1
        Me.wizard_Main.HeaderStyle.BorderTopWidth = 1
        Me.wizard_Main.HeaderStyle.Class = ""
        Me.wizard_Main.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wizard_Main.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.wizard_Main.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.wizard_Main.LicenseKey = "XXXXXXXX-XXXX-XXXX-XXXX-XXXXXXXXXXXX"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(776, 645)
        Me.wizard_Main.TabIndex = 1
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage_RecommendationName, Me.WizardPage_EvaluationParameters, Me.WizardPage_GrainModel, Me.WizardPage_CottonModel, Me.WizardPage_PaddockHistory, Me.WizardPage_Advanced, Me.WizardPage_SugarModel, Me.WizardPage_WAGrain, Me.WizardPage_WAPasture, Me.WizardPage_SoilGenericLookup, Me.WizardPage_Finalise})
        '
        'WizardPage_RecommendationName
        '
        Me.WizardPage_RecommendationName.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage_RecommendationName.AntiAlias = False
        Me.WizardPage_RecommendationName.Controls.Add(Me.text_RecommendationName)
        Me.WizardPage_RecommendationName.Controls.Add(Me.label_RecommendationName)
        Me.WizardPage_RecommendationName.Controls.Add(Me.text_Barcode)
        Me.WizardPage_RecommendationName.Controls.Add(Me.text_PreloggedDescription)
        Me.WizardPage_RecommendationName.Controls.Add(Me.label_Barcode)
        Me.WizardPage_RecommendationName.Controls.Add(Me.label_PreloggedDescription)
        Me.WizardPage_RecommendationName.Controls.Add(Me.group_FarmPaddock)
        Me.WizardPage_RecommendationName.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_RecommendationName.Name = "WizardPage_RecommendationName"
        Me.WizardPage_RecommendationName.PageDescription = "Enter the name of the Recommendation"
        Me.WizardPage_RecommendationName.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_RecommendationName.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_RecommendationName.Style.Class = ""
        Me.WizardPage_RecommendationName.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_RecommendationName.StyleMouseDown.Class = ""
        Me.WizardPage_RecommendationName.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_RecommendationName.StyleMouseOver.Class = ""
        Me.WizardPage_RecommendationName.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_RecommendationName.TabIndex = 7
        '
        'text_RecommendationName
        '
        Me.text_RecommendationName.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.text_RecommendationName.Location = New System.Drawing.Point(133, 1)
        Me.text_RecommendationName.Name = "text_RecommendationName"
        Me.text_RecommendationName.Size = New System.Drawing.Size(599, 20)
        Me.text_RecommendationName.TabIndex = 16
        '
        'label_RecommendationName
        '
        Me.label_RecommendationName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_RecommendationName.Location = New System.Drawing.Point(10, 4)
        Me.label_RecommendationName.Name = "label_RecommendationName"
        Me.label_RecommendationName.Size = New System.Drawing.Size(116, 20)
        Me.label_RecommendationName.TabIndex = 15
        Me.label_RecommendationName.Text = "Recommendation Name"
        '
        'text_Barcode
        '
        Me.text_Barcode.Location = New System.Drawing.Point(133, 49)
        Me.text_Barcode.Name = "text_Barcode"
        Me.text_Barcode.ReadOnly = True
        Me.text_Barcode.Size = New System.Drawing.Size(168, 20)
        Me.text_Barcode.TabIndex = 14
        '
        'text_PreloggedDescription
        '
        Me.text_PreloggedDescription.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.text_PreloggedDescription.Location = New System.Drawing.Point(133, 25)
        Me.text_PreloggedDescription.Name = "text_PreloggedDescription"
        Me.text_PreloggedDescription.ReadOnly = True
        Me.text_PreloggedDescription.Size = New System.Drawing.Size(599, 20)
        Me.text_PreloggedDescription.TabIndex = 12
        '
        'label_Barcode
        '
        Me.label_Barcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Barcode.Location = New System.Drawing.Point(10, 49)
        Me.label_Barcode.Name = "label_Barcode"
        Me.label_Barcode.Size = New System.Drawing.Size(112, 20)
        Me.label_Barcode.TabIndex = 13
        Me.label_Barcode.Text = "Barcode"
        '
        'label_PreloggedDescription
        '
        Me.label_PreloggedDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PreloggedDescription.Location = New System.Drawing.Point(10, 25)
        Me.label_PreloggedDescription.Name = "label_PreloggedDescription"
        Me.label_PreloggedDescription.Size = New System.Drawing.Size(116, 20)
        Me.label_PreloggedDescription.TabIndex = 11
        Me.label_PreloggedDescription.Text = "Pre-logged Description"
        '
        'group_FarmPaddock
        '
        Me.group_FarmPaddock.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.group_FarmPaddock.Controls.Add(Me.check_OverwriteSoilTexture)
        Me.group_FarmPaddock.Controls.Add(Me.combo_SoilTexture)
        Me.group_FarmPaddock.Controls.Add(Me.label_SoilTexture)
        Me.group_FarmPaddock.Controls.Add(Me.text_PaddockSection)
        Me.group_FarmPaddock.Controls.Add(Me.text_GrowingSeasonSeason)
        Me.group_FarmPaddock.Controls.Add(Me.text_GrowingSeasonYear)
        Me.group_FarmPaddock.Controls.Add(Me.label_GrowingSeason)
        Me.group_FarmPaddock.Controls.Add(Me.text_Paddock)
        Me.group_FarmPaddock.Controls.Add(Me.label_Paddock)
        Me.group_FarmPaddock.Controls.Add(Me.text_Farm)
        Me.group_FarmPaddock.Controls.Add(Me.label_Farm)
        Me.group_FarmPaddock.Controls.Add(Me.text_Organisation)
        Me.group_FarmPaddock.Controls.Add(Me.label_Organisation)
        Me.group_FarmPaddock.Controls.Add(Me.label_PaddockSection)
        Me.group_FarmPaddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_FarmPaddock.Location = New System.Drawing.Point(13, 77)
        Me.group_FarmPaddock.Name = "group_FarmPaddock"
        Me.group_FarmPaddock.Size = New System.Drawing.Size(744, 196)
        Me.group_FarmPaddock.TabIndex = 10
        Me.group_FarmPaddock.TabStop = False
        Me.group_FarmPaddock.Text = "Farm/Paddock Details"
        '
        'check_OverwriteSoilTexture
        '
        Me.check_OverwriteSoilTexture.Location = New System.Drawing.Point(104, 168)
        Me.check_OverwriteSoilTexture.Name = "check_OverwriteSoilTexture"
        Me.check_OverwriteSoilTexture.Size = New System.Drawing.Size(476, 24)
        Me.check_OverwriteSoilTexture.TabIndex = 19
        Me.check_OverwriteSoilTexture.Text = "Overwrite the laboratory texture with the texture description selected above"
        '
        'combo_SoilTexture
        '
        Me.combo_SoilTexture.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.combo_SoilTexture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilTexture.Location = New System.Drawing.Point(104, 144)
        Me.combo_SoilTexture.Name = "combo_SoilTexture"
        Me.combo_SoilTexture.Size = New System.Drawing.Size(615, 21)
        Me.combo_SoilTexture.TabIndex = 18
        '
        'label_SoilTexture
        '
        Me.label_SoilTexture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilTexture.Location = New System.Drawing.Point(8, 140)
        Me.label_SoilTexture.Name = "label_SoilTexture"
        Me.label_SoilTexture.Size = New System.Drawing.Size(88, 24)
        Me.label_SoilTexture.TabIndex = 17
        Me.label_SoilTexture.Text = "Soil Texture"
        '
        'text_PaddockSection
        '
        Me.text_PaddockSection.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.text_PaddockSection.Location = New System.Drawing.Point(104, 120)
        Me.text_PaddockSection.Name = "text_PaddockSection"
        Me.text_PaddockSection.ReadOnly = True
        Me.text_PaddockSection.Size = New System.Drawing.Size(615, 20)
        Me.text_PaddockSection.TabIndex = 14
        '
        'text_GrowingSeasonSeason
        '
        Me.text_GrowingSeasonSeason.Location = New System.Drawing.Point(196, 96)
        Me.text_GrowingSeasonSeason.Name = "text_GrowingSeasonSeason"
        Me.text_GrowingSeasonSeason.ReadOnly = True
        Me.text_GrowingSeasonSeason.Size = New System.Drawing.Size(172, 20)
        Me.text_GrowingSeasonSeason.TabIndex = 13
        '
        'text_GrowingSeasonYear
        '
        Me.text_GrowingSeasonYear.Location = New System.Drawing.Point(104, 96)
        Me.text_GrowingSeasonYear.Name = "text_GrowingSeasonYear"
        Me.text_GrowingSeasonYear.ReadOnly = True
        Me.text_GrowingSeasonYear.Size = New System.Drawing.Size(80, 20)
        Me.text_GrowingSeasonYear.TabIndex = 9
        '
        'label_GrowingSeason
        '
        Me.label_GrowingSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrowingSeason.Location = New System.Drawing.Point(8, 92)
        Me.label_GrowingSeason.Name = "label_GrowingSeason"
        Me.label_GrowingSeason.Size = New System.Drawing.Size(88, 20)
        Me.label_GrowingSeason.TabIndex = 8
        Me.label_GrowingSeason.Text = "Growing Season"
        '
        'text_Paddock
        '
        Me.text_Paddock.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.text_Paddock.Location = New System.Drawing.Point(104, 72)
        Me.text_Paddock.Name = "text_Paddock"
        Me.text_Paddock.ReadOnly = True
        Me.text_Paddock.Size = New System.Drawing.Size(615, 20)
        Me.text_Paddock.TabIndex = 5
        '
        'label_Paddock
        '
        Me.label_Paddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Paddock.Location = New System.Drawing.Point(8, 68)
        Me.label_Paddock.Name = "label_Paddock"
        Me.label_Paddock.Size = New System.Drawing.Size(88, 20)
        Me.label_Paddock.TabIndex = 4
        Me.label_Paddock.Text = "Paddock"
        '
        'text_Farm
        '
        Me.text_Farm.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.text_Farm.Location = New System.Drawing.Point(104, 48)
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.ReadOnly = True
        Me.text_Farm.Size = New System.Drawing.Size(615, 20)
        Me.text_Farm.TabIndex = 3
        '
        'label_Farm
        '
        Me.label_Farm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Farm.Location = New System.Drawing.Point(8, 44)
        Me.label_Farm.Name = "label_Farm"
        Me.label_Farm.Size = New System.Drawing.Size(88, 20)
        Me.label_Farm.TabIndex = 2
        Me.label_Farm.Text = "Farm"
        '
        'text_Organisation
        '
        Me.text_Organisation.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.text_Organisation.Location = New System.Drawing.Point(104, 24)
        Me.text_Organisation.Name = "text_Organisation"
        Me.text_Organisation.ReadOnly = True
        Me.text_Organisation.Size = New System.Drawing.Size(615, 20)
        Me.text_Organisation.TabIndex = 1
        '
        'label_Organisation
        '
        Me.label_Organisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Organisation.Location = New System.Drawing.Point(8, 20)
        Me.label_Organisation.Name = "label_Organisation"
        Me.label_Organisation.Size = New System.Drawing.Size(88, 20)
        Me.label_Organisation.TabIndex = 0
        Me.label_Organisation.Text = "Trading Name"
        '
        'label_PaddockSection
        '
        Me.label_PaddockSection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PaddockSection.Location = New System.Drawing.Point(8, 116)
        Me.label_PaddockSection.Name = "label_PaddockSection"
        Me.label_PaddockSection.Size = New System.Drawing.Size(88, 24)
        Me.label_PaddockSection.TabIndex = 11
        Me.label_PaddockSection.Text = "Paddock Section"
        '
        'WizardPage_EvaluationParameters
        '
        Me.WizardPage_EvaluationParameters.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage_EvaluationParameters.AntiAlias = False
        Me.WizardPage_EvaluationParameters.Controls.Add(Me.date_SowingCotPlant)
        Me.WizardPage_EvaluationParameters.Controls.Add(Me.lblSowingDate)
        Me.WizardPage_EvaluationParameters.Controls.Add(Me.chkRunModel)
        Me.WizardPage_EvaluationParameters.Controls.Add(Me.group_Evaluation)
        Me.WizardPage_EvaluationParameters.Controls.Add(Me.text_Evaluation)
        Me.WizardPage_EvaluationParameters.Controls.Add(Me.label_Evaluation)
        Me.WizardPage_EvaluationParameters.Controls.Add(Me.button_EvaluationSelect)
        Me.WizardPage_EvaluationParameters.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_EvaluationParameters.Name = "WizardPage_EvaluationParameters"
        Me.WizardPage_EvaluationParameters.PageDescription = "Selection and evaluation for the recommendation and verify the evaluation parameters have been selected"
        Me.WizardPage_EvaluationParameters.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_EvaluationParameters.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_EvaluationParameters.Style.Class = ""
        Me.WizardPage_EvaluationParameters.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_EvaluationParameters.StyleMouseDown.Class = ""
        Me.WizardPage_EvaluationParameters.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_EvaluationParameters.StyleMouseOver.Class = ""
        Me.WizardPage_EvaluationParameters.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_EvaluationParameters.TabIndex = 8
        '
        'date_SowingCotPlant
        '
        Me.date_SowingCotPlant.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_SowingCotPlant.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SowingCotPlant.ButtonClear.Visible = True
        Me.date_SowingCotPlant.ButtonDropDown.Visible = True
        Me.date_SowingCotPlant.Location = New System.Drawing.Point(109, 47)
        Me.date_SowingCotPlant.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_SowingCotPlant.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_SowingCotPlant.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_SowingCotPlant.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SowingCotPlant.MonthCalendar.ClearButtonVisible = True
        Me.date_SowingCotPlant.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_SowingCotPlant.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SowingCotPlant.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_SowingCotPlant.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_SowingCotPlant.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_SowingCotPlant.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_SowingCotPlant.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_SowingCotPlant.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SowingCotPlant.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_SowingCotPlant.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_SowingCotPlant.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_SowingCotPlant.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        Me.date_SowingCotPlant.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_SowingCotPlant.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SowingCotPlant.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_SowingCotPlant.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_SowingCotPlant.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SowingCotPlant.MonthCalendar.TodayButtonVisible = True
        Me.date_SowingCotPlant.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_SowingCotPlant.Name = "date_SowingCotPlant"
        Me.date_SowingCotPlant.Size = New System.Drawing.Size(132, 20)
        Me.date_SowingCotPlant.TabIndex = 12
        Me.date_SowingCotPlant.Visible = False
        '
        'lblSowingDate
        '
        Me.lblSowingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSowingDate.Location = New System.Drawing.Point(10, 47)
        Me.lblSowingDate.Name = "lblSowingDate"
        Me.lblSowingDate.Size = New System.Drawing.Size(88, 20)
        Me.lblSowingDate.TabIndex = 11
        Me.lblSowingDate.Text = "Sowing Date"
        Me.lblSowingDate.Visible = False
        '
        'chkRunModel
        '
        Me.chkRunModel.AutoSize = True
        Me.chkRunModel.Location = New System.Drawing.Point(109, 30)
        Me.chkRunModel.Name = "chkRunModel"
        Me.chkRunModel.Size = New System.Drawing.Size(78, 17)
        Me.chkRunModel.TabIndex = 10
        Me.chkRunModel.Text = "Run Model"
        Me.chkRunModel.UseVisualStyleBackColor = True
        Me.chkRunModel.Visible = False
        '
        'group_Evaluation
        '
        Me.group_Evaluation.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.group_Evaluation.Controls.Add(Me.text_Location)
        Me.group_Evaluation.Controls.Add(Me.button_LocationSelect)
        Me.group_Evaluation.Controls.Add(Me.combo_LocationSoil)
        Me.group_Evaluation.Controls.Add(Me.label_SoilType)
        Me.group_Evaluation.Controls.Add(Me.label_Location)
        Me.group_Evaluation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Evaluation.Location = New System.Drawing.Point(11, 70)
        Me.group_Evaluation.Name = "group_Evaluation"
        Me.group_Evaluation.Size = New System.Drawing.Size(744, 76)
        Me.group_Evaluation.TabIndex = 9
        Me.group_Evaluation.TabStop = False
        Me.group_Evaluation.Text = "Evaluation Parameters"
        '
        'text_Location
        '
        Me.text_Location.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.text_Location.Location = New System.Drawing.Point(96, 20)
        Me.text_Location.Name = "text_Location"
        Me.text_Location.ReadOnly = True
        Me.text_Location.Size = New System.Drawing.Size(560, 20)
        Me.text_Location.TabIndex = 7
        '
        'button_LocationSelect
        '
        Me.button_LocationSelect.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.button_LocationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LocationSelect.Location = New System.Drawing.Point(660, 19)
        Me.button_LocationSelect.Name = "button_LocationSelect"
        Me.button_LocationSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_LocationSelect.TabIndex = 8
        Me.button_LocationSelect.Text = "Select"
        '
        'combo_LocationSoil
        '
        Me.combo_LocationSoil.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.combo_LocationSoil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_LocationSoil.Location = New System.Drawing.Point(96, 44)
        Me.combo_LocationSoil.Name = "combo_LocationSoil"
        Me.combo_LocationSoil.Size = New System.Drawing.Size(560, 21)
        Me.combo_LocationSoil.TabIndex = 6
        '
        'label_SoilType
        '
        Me.label_SoilType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilType.Location = New System.Drawing.Point(8, 44)
        Me.label_SoilType.Name = "label_SoilType"
        Me.label_SoilType.Size = New System.Drawing.Size(88, 24)
        Me.label_SoilType.TabIndex = 5
        Me.label_SoilType.Text = "Soil Type"
        '
        'label_Location
        '
        Me.label_Location.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Location.Location = New System.Drawing.Point(8, 20)
        Me.label_Location.Name = "label_Location"
        Me.label_Location.Size = New System.Drawing.Size(88, 24)
        Me.label_Location.TabIndex = 3
        Me.label_Location.Text = "Location"
        '
        'text_Evaluation
        '
        Me.text_Evaluation.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.text_Evaluation.Location = New System.Drawing.Point(109, 3)
        Me.text_Evaluation.Name = "text_Evaluation"
        Me.text_Evaluation.ReadOnly = True
        Me.text_Evaluation.Size = New System.Drawing.Size(560, 20)
        Me.text_Evaluation.TabIndex = 7
        '
        'label_Evaluation
        '
        Me.label_Evaluation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Evaluation.Location = New System.Drawing.Point(10, 3)
        Me.label_Evaluation.Name = "label_Evaluation"
        Me.label_Evaluation.Size = New System.Drawing.Size(88, 20)
        Me.label_Evaluation.TabIndex = 6
        Me.label_Evaluation.Text = "Evaluation"
        '
        'button_EvaluationSelect
        '
        Me.button_EvaluationSelect.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.button_EvaluationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_EvaluationSelect.Location = New System.Drawing.Point(673, 1)
        Me.button_EvaluationSelect.Name = "button_EvaluationSelect"
        Me.button_EvaluationSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_EvaluationSelect.TabIndex = 8
        Me.button_EvaluationSelect.Text = "Select"
        '
        'WizardPage_GrainModel
        '
        Me.WizardPage_GrainModel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage_GrainModel.AntiAlias = False
        Me.WizardPage_GrainModel.Controls.Add(Me.GroupBox4)
        Me.WizardPage_GrainModel.Controls.Add(Me.group_GrainSample)
        Me.WizardPage_GrainModel.Controls.Add(Me.group_GrainProfileAssociated)
        Me.WizardPage_GrainModel.Location = New System.Drawing.Point(7, 72)
        Me.WizardPage_GrainModel.Name = "WizardPage_GrainModel"
        Me.WizardPage_GrainModel.PageDescription = "Enter Grain sample details  to be used in evaluation model"
        Me.WizardPage_GrainModel.PageTitle = "Welcome to the SoilMate Evaluation Wizard"
        Me.WizardPage_GrainModel.Size = New System.Drawing.Size(762, 515)
        Me.WizardPage_GrainModel.Style.Class = ""
        Me.WizardPage_GrainModel.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_GrainModel.StyleMouseDown.Class = ""
        Me.WizardPage_GrainModel.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_GrainModel.StyleMouseOver.Class = ""
        Me.WizardPage_GrainModel.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage_GrainModel.TabIndex = 9
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox4.Controls.Add(Me.chkFavEval)
        Me.GroupBox4.Controls.Add(Me.grid_grainSurface)
        Me.GroupBox4.Controls.Add(Me.C1FlexGrid2)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(5, 229)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(752, 76)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Surface Sample Profile Details"
        '
        'chkFavEval
        '
        Me.chkFavEval.AutoSize = True
        Me.chkFavEval.Location = New System.Drawing.Point(564, 0)
        Me.chkFavEval.Name = "chkFavEval"
        Me.chkFavEval.Size = New System.Drawing.Size(182, 17)
        Me.chkFavEval.TabIndex = 36
        Me.chkFavEval.Text = "Show Favourite Evaluations Only"
        Me.chkFavEval.UseVisualStyleBackColor = True
        '
        'grid_grainSurface
        '
        Me.grid_grainSurface.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_grainSurface.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_grainSurface.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grid_grainSurface.ColumnInfo = resources.GetString("grid_grainSurface.ColumnInfo")
        Me.grid_grainSurface.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_grainSurface.Location = New System.Drawing.Point(11, 19)
        Me.grid_grainSurface.Name = "grid_grainSurface"
        Me.grid_grainSurface.Rows.Count = 2
        Me.grid_grainSurface.Rows.DefaultSize = 20
        Me.grid_grainSurface.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_grainSurface.ShowCursor = True
        Me.grid_grainSurface.ShowSort = False
        Me.grid_grainSurface.Size = New System.Drawing.Size(720, 48)
        Me.grid_grainSurface.StyleInfo = resources.GetString("grid_grainSurface.StyleInfo")
        Me.grid_grainSurface.TabIndex = 1
        '
        'C1FlexGrid2
        '
        Me.C1FlexGrid2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGrid2.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1FlexGrid2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.C1FlexGrid2.ColumnInfo = resources.GetString("C1FlexGrid2.ColumnInfo")
        Me.C1FlexGrid2.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.C1FlexGrid2.Location = New System.Drawing.Point(11, 143)
        Me.C1FlexGrid2.Name = "C1FlexGrid2"
        Me.C1FlexGrid2.Rows.Count = 4
        Me.C1FlexGrid2.Rows.DefaultSize = 20
        Me.C1FlexGrid2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.C1FlexGrid2.ShowCursor = True
        Me.C1FlexGrid2.ShowSort = False
        Me.C1FlexGrid2.Size = New System.Drawing.Size(720, 80)
        Me.C1FlexGrid2.StyleInfo = resources.GetString("C1FlexGrid2.StyleInfo")
        Me.C1FlexGrid2.TabIndex = 0
        Me.C1FlexGrid2.Visible = False
        '
        'group_GrainSample
        '
        Me.group_GrainSample.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.group_GrainSample.Controls.Add(Me.text_OverrideNTransferEfficiencyHigh)
        Me.group_GrainSample.Controls.Add(Me.text_OverrideNTransferEfficiencyLow)
        Me.group_GrainSample.Controls.Add(Me.label_OverrideNTransferEfficiency)
        Me.group_GrainSample.Controls.Add(Me.text_OverrideNTransferEfficiency)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetOilHigh)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetOilLow)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetOil)
        Me.group_GrainSample.Controls.Add(Me.lblTargetOil)
        Me.group_GrainSample.Controls.Add(Me.text_YieldVariance)
        Me.group_GrainSample.Controls.Add(Me.chkVariance)
        Me.group_GrainSample.Controls.Add(Me.combo_GrowthStage)
        Me.group_GrainSample.Controls.Add(Me.Label18)
        Me.group_GrainSample.Controls.Add(Me.chk_InCropN)
        Me.group_GrainSample.Controls.Add(Me.text_UptakeEfficiency)
        Me.group_GrainSample.Controls.Add(Me.Label13)
        Me.group_GrainSample.Controls.Add(Me.text_HarvestIndex)
        Me.group_GrainSample.Controls.Add(Me.Label12)
        Me.group_GrainSample.Controls.Add(Me.Label10)
        Me.group_GrainSample.Controls.Add(Me.Label9)
        Me.group_GrainSample.Controls.Add(Me.Label8)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetProteinHigh)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetYieldHigh)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetProteinLow)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetYieldLow)
        Me.group_GrainSample.Controls.Add(Me.date_GrainPlantingDate)
        Me.group_GrainSample.Controls.Add(Me.date_GrainHarvestDate)
        Me.group_GrainSample.Controls.Add(Me.date_GrainSampleDate)
        Me.group_GrainSample.Controls.Add(Me.Label_HarvestDate)
        Me.group_GrainSample.Controls.Add(Me.Label_PlantingDate)
        Me.group_GrainSample.Controls.Add(Me.Label_SampleDate)
        Me.group_GrainSample.Controls.Add(Me.button_GrainDefaults)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetProtein)
        Me.group_GrainSample.Controls.Add(Me.label_GrainTargetProtein)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetYield)
        Me.group_GrainSample.Controls.Add(Me.label_GrainTargetYield)
        Me.group_GrainSample.Controls.Add(Me.text_GrainBulkDensity)
        Me.group_GrainSample.Controls.Add(Me.label_GrainBulkDensity)
        Me.group_GrainSample.Controls.Add(Me.text_GrainSampleDepthTo)
        Me.group_GrainSample.Controls.Add(Me.text_GrainSampleDepthFrom)
        Me.group_GrainSample.Controls.Add(Me.label_GrainDepth)
        Me.group_GrainSample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_GrainSample.Location = New System.Drawing.Point(5, 3)
        Me.group_GrainSample.Name = "group_GrainSample"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
