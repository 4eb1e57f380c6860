Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseOrderDetail))
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSOFOnly = New DevComponents.DotNetBar.ButtonItem
        Me.btnXSaveBarcode = New DevComponents.DotNetBar.ButtonX
        Me.stSuperTab = New DevComponents.DotNetBar.SuperTabControl
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.btnXEvalParam = New DevComponents.DotNetBar.ButtonX
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtCropInfo = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.grpSoilDepth = New System.Windows.Forms.GroupBox
        Me.txtBulkDensity = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboSeason = New System.Windows.Forms.ComboBox
        Me.txtSeasonYear = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.grid_GPS = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label32 = New System.Windows.Forms.Label
        Me.text_EastingNorthingZone = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.text_Grid = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.text_Datum = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.text_Format = New System.Windows.Forms.TextBox
        Me.lbl_LongitudeGPS = New System.Windows.Forms.Label
        Me.text_LongitudeGPS = New System.Windows.Forms.TextBox
        Me.text_LatitudeGPS = New System.Windows.Forms.TextBox
        Me.lbl_LatitudeGPS = New System.Windows.Forms.Label
        Me.SuperTabItem2 = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.text_BuildUpPeriod_K = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.text_BuildUpPeriod_P = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.grpN = New System.Windows.Forms.GroupBox
        Me.text_VarianceCotton = New System.Windows.Forms.TextBox
        Me.chkVarianceCotton = New System.Windows.Forms.CheckBox
        Me.lblRegions = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.combo_SoilStructureFactor = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.combo_SoilTypeFactor = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.combo_PreviousCropFactor = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.combo_ProductionType = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.combo_RegionClimate = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.text_CottonTargetYieldHigh = New System.Windows.Forms.TextBox
        Me.text_CottonTargetYieldLow = New System.Windows.Forms.TextBox
        Me.text_cottonNAppliedPostplant = New System.Windows.Forms.TextBox
        Me.label_cottonNAppliedPostplant = New System.Windows.Forms.Label
        Me.text_cottonNAppliedPreplant = New System.Windows.Forms.TextBox
        Me.label_cottonNAppliedPreplant = New System.Windows.Forms.Label
        Me.text_CottonTargetYield = New System.Windows.Forms.TextBox
        Me.label_CottonTargetYield = New System.Windows.Forms.Label
        Me.button_LocationSelect1 = New System.Windows.Forms.Button
        Me.text_Location1 = New System.Windows.Forms.TextBox
        Me.combo_LocationSoil1 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.button_CottonDefaults = New System.Windows.Forms.Button
        Me.date_CottonHarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_CottonHarvestDate = New System.Windows.Forms.Label
        Me.date_CottonPlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_CottonPlantingDate = New System.Windows.Forms.Label
        Me.stCotton = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.group_Manure = New System.Windows.Forms.GroupBox
        Me.text_PUm4ManureRate = New System.Windows.Forms.TextBox
        Me.text_PUm3ManureRate = New System.Windows.Forms.TextBox
        Me.text_PUm2ManureRate = New System.Windows.Forms.TextBox
        Me.text_PUm1ManureRate = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.label_ManureApplication = New System.Windows.Forms.Label
        Me.label_ManureType = New System.Windows.Forms.Label
        Me.combo_PUm4ManureApplicationID = New System.Windows.Forms.ComboBox
        Me.combo_PUm3ManureApplicationID = New System.Windows.Forms.ComboBox
        Me.combo_PUm2ManureApplicationID = New System.Windows.Forms.ComboBox
        Me.combo_PUm1ManureApplicationID = New System.Windows.Forms.ComboBox
        Me.combo_PUm4ManureTypeID = New System.Windows.Forms.ComboBox
        Me.label_PUm4ManureTypeID = New System.Windows.Forms.Label
        Me.combo_PUm3ManureTypeID = New System.Windows.Forms.ComboBox
        Me.label_PUm3ManureTypeID = New System.Windows.Forms.Label
        Me.combo_PUm2ManureTypeID = New System.Windows.Forms.ComboBox
        Me.label_PUm2ManureTypeID = New System.Windows.Forms.Label
        Me.combo_PUm1ManureTypeID = New System.Windows.Forms.ComboBox
        Me.label_PUm1ManureTypeID = New System.Windows.Forms.Label
        Me.group_PastPaddockCrop = New System.Windows.Forms.GroupBox
        Me.combo_PUm3PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm3PastPaddockCropID = New System.Windows.Forms.Label
        Me.combo_PUm2PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm2PastPaddockCropID = New System.Windows.Forms.Label
        Me.combo_PUm1PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm1PastPaddockCropID = New System.Windows.Forms.Label
        Me.stPaddockHistory = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.lbxSelectedPaddocks = New System.Windows.Forms.ListBox
        Me.group_Overrides = New System.Windows.Forms.GroupBox
        Me.label_NonTestedOrganicC = New System.Windows.Forms.Label
        Me.text_NonTestedNitricK = New System.Windows.Forms.TextBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Combo_MillByProductRate = New System.Windows.Forms.ComboBox
        Me.combo_millbyproduct = New System.Windows.Forms.ComboBox
        Me.lblAppRate = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.text_KEstimate = New System.Windows.Forms.TextBox
        Me.lblKEstimate = New System.Windows.Forms.Label
        Me.text_SEstimate = New System.Windows.Forms.TextBox
        Me.lblSEstimate = New System.Windows.Forms.Label
        Me.text_NEstimate = New System.Windows.Forms.TextBox
        Me.lblNEstimate = New System.Windows.Forms.Label
        Me.Text_KConcentration = New System.Windows.Forms.TextBox
        Me.lblKConcentration = New System.Windows.Forms.Label
        Me.Text_SConcentration = New System.Windows.Forms.TextBox
        Me.lblSConcentration = New System.Windows.Forms.Label
        Me.Text_NConcentration = New System.Windows.Forms.TextBox
        Me.lblNConcentration = New System.Windows.Forms.Label
        Me.text_IrrigationVolume = New System.Windows.Forms.TextBox
        Me.Combo_Irrigation = New System.Windows.Forms.ComboBox
        Me.lblVolume = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Combo_DryMassRating = New System.Windows.Forms.ComboBox
        Me.lblDryMassRating = New System.Windows.Forms.Label
        Me.Combo_Harvested = New System.Windows.Forms.ComboBox
        Me.lblHarvested = New System.Windows.Forms.Label
        Me.Combo_LegumeCrop = New System.Windows.Forms.ComboBox
        Me.Combo_PlantType = New System.Windows.Forms.ComboBox
        Me.lblLegumeType = New System.Windows.Forms.Label
        Me.Combo_CropClass = New System.Windows.Forms.ComboBox
        Me.lblPlantType = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.group_Sample = New System.Windows.Forms.GroupBox
        Me.Text_ADYP = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.text_ABY = New System.Windows.Forms.TextBox
        Me.text_DYP = New System.Windows.Forms.TextBox
        Me.combo_District = New System.Windows.Forms.ComboBox
        Me.Label_HarvestDate = New System.Windows.Forms.Label
        Me.Label_DYP = New System.Windows.Forms.Label
        Me.Label_District = New System.Windows.Forms.Label
        Me.stSugarcane = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel6 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.txtYVWA = New System.Windows.Forms.TextBox
        Me.chkYVWA = New System.Windows.Forms.CheckBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtTargetYieldHigh = New System.Windows.Forms.TextBox
        Me.txtTargetYieldLow = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtExpectedGrainPrice = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cboCropType = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtTargetYield = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtInterestPeriod = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtInterestRate = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtFutureK = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtFutureP = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtExpectedKPrice = New System.Windows.Forms.TextBox
        Me.txtExpectedPPrice = New System.Windows.Forms.TextBox
        Me.label_Depth = New System.Windows.Forms.Label
        Me.stWAGrain = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.text_Location = New System.Windows.Forms.TextBox
        Me.button_LocationSelect = New System.Windows.Forms.Button
        Me.combo_LocationSoil = New System.Windows.Forms.ComboBox
        Me.label_SoilType = New System.Windows.Forms.Label
        Me.label_Location = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.combo_growthStage = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.chk_InCropN = New System.Windows.Forms.CheckBox
        Me.text_UptakeEfficiency = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.text_HarvestIndex = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.text_OverrideNTransferEfficiencyHigh = New System.Windows.Forms.TextBox
        Me.text_OverrideNTransferEfficiencyLow = New System.Windows.Forms.TextBox
        Me.label_OverrideNTransferEfficiency = New System.Windows.Forms.Label
        Me.text_OverrideNTransferEfficiency = New System.Windows.Forms.TextBox
        Me.text_GrainTargetOilHigh = New System.Windows.Forms.TextBox
        Me.text_GrainTargetOilLow = New System.Windows.Forms.TextBox
        Me.text_GrainTargetOil = New System.Windows.Forms.TextBox
        Me.lblTargetOil = New System.Windows.Forms.Label
        Me.text_YieldVariance = New System.Windows.Forms.TextBox
        Me.chkVariance = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.text_GrainTargetProteinHigh = New System.Windows.Forms.TextBox
        Me.text_GrainTargetYieldHigh = New System.Windows.Forms.TextBox
        Me.text_GrainTargetProteinLow = New System.Windows.Forms.TextBox
        Me.text_GrainTargetYieldLow = New System.Windows.Forms.TextBox
        Me.text_GrainTargetProtein = New System.Windows.Forms.TextBox
        Me.label_GrainTargetProtein = New System.Windows.Forms.Label
        Me.text_GrainTargetYield = New System.Windows.Forms.TextBox
        Me.label_GrainTargetYield = New System.Windows.Forms.Label
        Me.date_GrainPlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_GrainHarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_GrainHarvestDate = New System.Windows.Forms.Label
        Me.Label_GrainPlantingDate = New System.Windows.Forms.Label
        Me.button_GrainDefaults = New System.Windows.Forms.Button
        Me.stGrain = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel7 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtBuildUpPd = New System.Windows.Forms.TextBox
        Me.cboRainfall = New System.Windows.Forms.ComboBox
        Me.cboPastureComposition = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.txtSoilBuildUpDepth = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtStockingRateTarget = New System.Windows.Forms.TextBox
        Me.cboSoilTexture = New System.Windows.Forms.ComboBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.stWAPasture = New DevComponents.DotNetBar.SuperTabItem
        Me.btnXSaveAddNew = New DevComponents.DotNetBar.ButtonX
        Me.btnXCancel = New DevComponents.DotNetBar.ButtonX
        Me.cboPaddock = New System.Windows.Forms.ComboBox
        Me.cboFarm = New System.Windows.Forms.ComboBox
        Me.cboTradingName = New System.Windows.Forms.ComboBox
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stSuperTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stSuperTab.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.grpSoilDepth.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.grid_GPS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpN.SuspendLayout()
        CType(Me.date_CottonHarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_CottonPlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel5.SuspendLayout()
        Me.group_Manure.SuspendLayout()
        Me.group_PastPaddockCrop.SuspendLayout()
        Me.SuperTabControlPanel4.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.group_Overrides.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.group_Sample.SuspendLayout()
        Me.SuperTabControlPanel6.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.date_GrainPlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_GrainHarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel7.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.SuspendLayout()
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'btnSOFOnly
        '
        Me.btnSOFOnly.Image = My.Resources.Resources.pdf_icon_new
        Me.btnSOFOnly.Name = "btnSOFOnly"
        Me.btnSOFOnly.Text = "Print Sample Order Form Only"
        Me.btnSOFOnly.ThemeAware = True
        '
        'btnXSaveBarcode
        '
        Me.btnXSaveBarcode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSaveBarcode.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnXSaveBarcode.Image = My.Resources.Resources.save_icon
        Me.btnXSaveBarcode.Location = New System.Drawing.Point(377, 537)
        Me.btnXSaveBarcode.Name = "btnXSaveBarcode"
        Me.btnXSaveBarcode.Size = New System.Drawing.Size(122, 23)
        Me.btnXSaveBarcode.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXSaveBarcode.TabIndex = 250
        Me.btnXSaveBarcode.Text = "Save"
        Me.btnXSaveBarcode.ThemeAware = True
        '
        'stSuperTab
        '
        '
        '
        '
        Me.stSuperTab.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.stSuperTab.ControlBox.MenuBox.Name = ""
        Me.stSuperTab.ControlBox.Name = ""
        Me.stSuperTab.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.stSuperTab.ControlBox.MenuBox, Me.stSuperTab.ControlBox.CloseBox})
        Me.stSuperTab.Controls.Add(Me.SuperTabControlPanel7)
        Me.stSuperTab.Controls.Add(Me.SuperTabControlPanel6)
        Me.stSuperTab.Controls.Add(Me.SuperTabControlPanel2)
        Me.stSuperTab.Controls.Add(Me.SuperTabControlPanel1)
        Me.stSuperTab.Controls.Add(Me.SuperTabControlPanel3)
        Me.stSuperTab.Controls.Add(Me.SuperTabControlPanel5)
        Me.stSuperTab.Controls.Add(Me.SuperTabControlPanel4)
        Me.stSuperTab.Location = New System.Drawing.Point(15, 17)
        Me.stSuperTab.Name = "stSuperTab"
        Me.stSuperTab.ReorderTabsEnabled = True
        Me.stSuperTab.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.stSuperTab.SelectedTabIndex = 6
        Me.stSuperTab.Size = New System.Drawing.Size(625, 512)
        Me.stSuperTab.TabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stSuperTab.TabIndex = 46
        Me.stSuperTab.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem2, Me.stGrain, Me.stCotton, Me.stPaddockHistory, Me.stSugarcane, Me.stWAGrain, Me.stWAPasture})
        Me.stSuperTab.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.VisualStudio2008Document
        Me.stSuperTab.Text = "Optional Details"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.btnXEvalParam)
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox8)
        Me.SuperTabControlPanel2.Controls.Add(Me.grpSoilDepth)
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox1)
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox12)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(619, 487)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.SuperTabItem2
        Me.SuperTabControlPanel2.ThemeAware = True
        '
        'btnXEvalParam
        '
        Me.btnXEvalParam.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXEvalParam.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnXEvalParam.Image = My.Resources.Resources.Configure
        Me.btnXEvalParam.Location = New System.Drawing.Point(14, 399)
        Me.btnXEvalParam.Name = "btnXEvalParam"
        Me.btnXEvalParam.Size = New System.Drawing.Size(191, 23)
        Me.btnXEvalParam.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXEvalParam.TabIndex = 45
        Me.btnXEvalParam.Text = "Set Evaluation Parameters"
        Me.btnXEvalParam.ThemeAware = True
        Me.btnXEvalParam.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtCropInfo)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.txtDescription)
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Location = New System.Drawing.Point(14, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(589, 94)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "General"
        '
        'txtCropInfo
        '
        Me.txtCropInfo.Location = New System.Drawing.Point(71, 48)
        Me.txtCropInfo.Name = "txtCropInfo"
        Me.txtCropInfo.Size = New System.Drawing.Size(491, 20)
        Me.txtCropInfo.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(7, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 20)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "Crop Info"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(71, 22)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(491, 20)
        Me.txtDescription.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(7, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 20)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Description"
        '
        'grpSoilDepth
        '
        Me.grpSoilDepth.Controls.Add(Me.txtBulkDensity)
        Me.grpSoilDepth.Controls.Add(Me.Label29)
        Me.grpSoilDepth.Location = New System.Drawing.Point(13, 114)
        Me.grpSoilDepth.Name = "grpSoilDepth"
        Me.grpSoilDepth.Size = New System.Drawing.Size(200, 61)
        Me.grpSoilDepth.TabIndex = 3
        Me.grpSoilDepth.TabStop = False
        Me.grpSoilDepth.Text = "Soil"
        '
        'txtBulkDensity
        '
        Me.txtBulkDensity.Location = New System.Drawing.Point(81, 20)
        Me.txtBulkDensity.Name = "txtBulkDensity"
        Me.txtBulkDensity.Size = New System.Drawing.Size(50, 20)
        Me.txtBulkDensity.TabIndex = 6
        '
        'Label29
        '
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label29.Location = New System.Drawing.Point(8, 23)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(67, 20)
        Me.Label29.TabIndex = 38
        Me.Label29.Text = "Bulk Density"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboSeason)
        Me.GroupBox1.Controls.Add(Me.txtSeasonYear)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(228, 113)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(375, 62)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Growing Season"
        '
        'cboSeason
        '
        Me.cboSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeason.ItemHeight = 13
        Me.cboSeason.Location = New System.Drawing.Point(55, 28)
        Me.cboSeason.Name = "cboSeason"
        Me.cboSeason.Size = New System.Drawing.Size(117, 21)
        Me.cboSeason.TabIndex = 8
        '
        'txtSeasonYear
        '
        Me.txtSeasonYear.Location = New System.Drawing.Point(231, 29)
        Me.txtSeasonYear.Name = "txtSeasonYear"
        Me.txtSeasonYear.Size = New System.Drawing.Size(117, 20)
        Me.txtSeasonYear.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(191, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 20)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Year"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(13, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 20)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Season"
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.Label61)
        Me.GroupBox12.Controls.Add(Me.grid_GPS)
        Me.GroupBox12.Controls.Add(Me.Label32)
        Me.GroupBox12.Controls.Add(Me.text_EastingNorthingZone)
        Me.GroupBox12.Controls.Add(Me.Label33)
        Me.GroupBox12.Controls.Add(Me.text_Grid)
        Me.GroupBox12.Controls.Add(Me.Label34)
        Me.GroupBox12.Controls.Add(Me.text_Datum)
        Me.GroupBox12.Controls.Add(Me.Label35)
        Me.GroupBox12.Controls.Add(Me.text_Format)
        Me.GroupBox12.Controls.Add(Me.lbl_LongitudeGPS)
        Me.GroupBox12.Controls.Add(Me.text_LongitudeGPS)
        Me.GroupBox12.Controls.Add(Me.text_LatitudeGPS)
        Me.GroupBox12.Controls.Add(Me.lbl_LatitudeGPS)
        Me.GroupBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox12.Location = New System.Drawing.Point(12, 185)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(574, 193)
        Me.GroupBox12.TabIndex = 9
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "GPS Coordinates"
        '
        'Label61
        '
        Me.Label61.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label61.Location = New System.Drawing.Point(272, 19)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(120, 16)
        Me.Label61.TabIndex = 32
        Me.Label61.Text = "Additional Coordinates"
        '
        'grid_GPS
        '
        Me.grid_GPS.AllowAddNew = True
        Me.grid_GPS.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_GPS.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grid_GPS.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_GPS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grid_GPS.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grid_GPS.ColumnInfo = resources.GetString("grid_GPS.ColumnInfo")
        Me.grid_GPS.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grid_GPS.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_GPS.Location = New System.Drawing.Point(271, 38)
        Me.grid_GPS.Name = "grid_GPS"
        Me.grid_GPS.NewRowWatermark = "                Add GPS Coordinate"
        Me.grid_GPS.Rows.Count = 2
        Me.grid_GPS.Rows.DefaultSize = 17
        Me.grid_GPS.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.ScrollByRowColumn
        Me.grid_GPS.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_GPS.ShowCursor = True
        Me.grid_GPS.ShowSort = False
        Me.grid_GPS.Size = New System.Drawing.Size(293, 126)
        Me.grid_GPS.StyleInfo = resources.GetString("grid_GPS.StyleInfo")
        Me.grid_GPS.TabIndex = 31
        Me.grid_GPS.Tree.Column = 0
        Me.grid_GPS.Tree.Indent = 15
        Me.grid_GPS.Tree.LineColor = System.Drawing.Color.DarkGreen
        Me.grid_GPS.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines
        '
        'Label32
        '
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.Location = New System.Drawing.Point(24, 93)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(47, 24)
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "Zone"
        '
        'text_EastingNorthingZone
        '
        Me.text_EastingNorthingZone.BackColor = System.Drawing.SystemColors.Control
        Me.text_EastingNorthingZone.Enabled = False
        Me.text_EastingNorthingZone.Location = New System.Drawing.Point(107, 96)
        Me.text_EastingNorthingZone.MaxLength = 20
        Me.text_EastingNorthingZone.Name = "text_EastingNorthingZone"
        Me.text_EastingNorthingZone.Size = New System.Drawing.Size(128, 20)
        Me.text_EastingNorthingZone.TabIndex = 10
        '
        'Label33
        '
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.Location = New System.Drawing.Point(24, 72)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 24)
        Me.Label33.TabIndex = 28
        Me.Label33.Text = "Grid"
        '
        'text_Grid
        '
        Me.text_Grid.Enabled = False
        Me.text_Grid.Location = New System.Drawing.Point(107, 72)
        Me.text_Grid.MaxLength = 20
        Me.text_Grid.Name = "text_Grid"
        Me.text_Grid.ReadOnly = True
        Me.text_Grid.Size = New System.Drawing.Size(128, 20)
        Me.text_Grid.TabIndex = 29
        Me.text_Grid.TabStop = False
        '
        'Label34
        '
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.Location = New System.Drawing.Point(24, 48)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 24)
        Me.Label34.TabIndex = 26
        Me.Label34.Text = "Datum"
        '
        'text_Datum
        '
        Me.text_Datum.Enabled = False
        Me.text_Datum.Location = New System.Drawing.Point(107, 48)
        Me.text_Datum.MaxLength = 20
        Me.text_Datum.Name = "text_Datum"
        Me.text_Datum.ReadOnly = True
        Me.text_Datum.Size = New System.Drawing.Size(128, 20)
        Me.text_Datum.TabIndex = 27
        Me.text_Datum.TabStop = False
        '
        'Label35
        '
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label35.Location = New System.Drawing.Point(24, 24)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(46, 24)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = "Format"
        '
        'text_Format
        '
        Me.text_Format.Enabled = False
        Me.text_Format.Location = New System.Drawing.Point(107, 24)
        Me.text_Format.MaxLength = 20
        Me.text_Format.Name = "text_Format"
        Me.text_Format.ReadOnly = True
        Me.text_Format.Size = New System.Drawing.Size(128, 20)
        Me.text_Format.TabIndex = 25
        Me.text_Format.TabStop = False
        '
        'lbl_LongitudeGPS
        '
        Me.lbl_LongitudeGPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_LongitudeGPS.Location = New System.Drawing.Point(24, 143)
        Me.lbl_LongitudeGPS.Name = "lbl_LongitudeGPS"
        Me.lbl_LongitudeGPS.Size = New System.Drawing.Size(46, 24)
        Me.lbl_LongitudeGPS.TabIndex = 23
        Me.lbl_LongitudeGPS.Text = "Longitude"
        '
        'text_LongitudeGPS
        '
        Me.text_LongitudeGPS.Location = New System.Drawing.Point(107, 144)
        Me.text_LongitudeGPS.Name = "text_LongitudeGPS"
        Me.text_LongitudeGPS.Size = New System.Drawing.Size(128, 20)
        Me.text_LongitudeGPS.TabIndex = 14
        '
        'text_LatitudeGPS
        '
        Me.text_LatitudeGPS.Location = New System.Drawing.Point(107, 120)
        Me.text_LatitudeGPS.Name = "text_LatitudeGPS"
        Me.text_LatitudeGPS.Size = New System.Drawing.Size(128, 20)
        Me.text_LatitudeGPS.TabIndex = 12
        '
        'lbl_LatitudeGPS
        '
        Me.lbl_LatitudeGPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_LatitudeGPS.Location = New System.Drawing.Point(24, 119)
        Me.lbl_LatitudeGPS.Name = "lbl_LatitudeGPS"
        Me.lbl_LatitudeGPS.Size = New System.Drawing.Size(41, 20)
        Me.lbl_LatitudeGPS.TabIndex = 9
        Me.lbl_LatitudeGPS.Text = "Latitude"
        '
        'SuperTabItem2
        '
        Me.SuperTabItem2.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem2.GlobalItem = False
        Me.SuperTabItem2.Name = "SuperTabItem2"
        Me.SuperTabItem2.Text = "Optional Details"
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.GroupBox6)
        Me.SuperTabControlPanel3.Controls.Add(Me.GroupBox5)
        Me.SuperTabControlPanel3.Controls.Add(Me.grpN)
        Me.SuperTabControlPanel3.Controls.Add(Me.button_LocationSelect1)
        Me.SuperTabControlPanel3.Controls.Add(Me.text_Location1)
        Me.SuperTabControlPanel3.Controls.Add(Me.combo_LocationSoil1)
        Me.SuperTabControlPanel3.Controls.Add(Me.Label3)
        Me.SuperTabControlPanel3.Controls.Add(Me.Label6)
        Me.SuperTabControlPanel3.Controls.Add(Me.button_CottonDefaults)
        Me.SuperTabControlPanel3.Controls.Add(Me.date_CottonHarvestDate)
        Me.SuperTabControlPanel3.Controls.Add(Me.Label_CottonHarvestDate)
        Me.SuperTabControlPanel3.Controls.Add(Me.date_CottonPlantingDate)
        Me.SuperTabControlPanel3.Controls.Add(Me.Label_CottonPlantingDate)
        Me.SuperTabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.Size = New System.Drawing.Size(619, 487)
        Me.SuperTabControlPanel3.TabIndex = 0
        Me.SuperTabControlPanel3.TabItem = Me.stCotton
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.text_BuildUpPeriod_K)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Location = New System.Drawing.Point(371, 146)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(223, 64)
        Me.GroupBox6.TabIndex = 87
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "K Parameters"
        '
        'text_BuildUpPeriod_K
        '
        Me.text_BuildUpPeriod_K.Location = New System.Drawing.Point(124, 19)
        Me.text_BuildUpPeriod_K.Name = "text_BuildUpPeriod_K"
        Me.text_BuildUpPeriod_K.Size = New System.Drawing.Size(43, 20)
        Me.text_BuildUpPeriod_K.TabIndex = 84
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Location = New System.Drawing.Point(15, 22)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(102, 13)
        Me.Label27.TabIndex = 83
        Me.Label27.Text = "Build Up Period (yrs)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.text_BuildUpPeriod_P)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Location = New System.Drawing.Point(371, 70)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(223, 64)
        Me.GroupBox5.TabIndex = 86
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "P Parameters"
        '
        'text_BuildUpPeriod_P
        '
        Me.text_BuildUpPeriod_P.Location = New System.Drawing.Point(124, 19)
        Me.text_BuildUpPeriod_P.Name = "text_BuildUpPeriod_P"
        Me.text_BuildUpPeriod_P.Size = New System.Drawing.Size(44, 20)
        Me.text_BuildUpPeriod_P.TabIndex = 82
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(15, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(102, 13)
        Me.Label26.TabIndex = 83
        Me.Label26.Text = "Build Up Period (yrs)"
        '
        'grpN
        '
        Me.grpN.Controls.Add(Me.text_VarianceCotton)
        Me.grpN.Controls.Add(Me.chkVarianceCotton)
        Me.grpN.Controls.Add(Me.lblRegions)
        Me.grpN.Controls.Add(Me.Label24)
        Me.grpN.Controls.Add(Me.combo_SoilStructureFactor)
        Me.grpN.Controls.Add(Me.Label25)
        Me.grpN.Controls.Add(Me.combo_SoilTypeFactor)
        Me.grpN.Controls.Add(Me.Label21)
        Me.grpN.Controls.Add(Me.combo_PreviousCropFactor)
        Me.grpN.Controls.Add(Me.Label22)
        Me.grpN.Controls.Add(Me.combo_ProductionType)
        Me.grpN.Controls.Add(Me.Label23)
        Me.grpN.Controls.Add(Me.combo_RegionClimate)
        Me.grpN.Controls.Add(Me.Label7)
        Me.grpN.Controls.Add(Me.Label8)
        Me.grpN.Controls.Add(Me.Label9)
        Me.grpN.Controls.Add(Me.text_CottonTargetYieldHigh)
        Me.grpN.Controls.Add(Me.text_CottonTargetYieldLow)
        Me.grpN.Controls.Add(Me.text_cottonNAppliedPostplant)
        Me.grpN.Controls.Add(Me.label_cottonNAppliedPostplant)
        Me.grpN.Controls.Add(Me.text_cottonNAppliedPreplant)
        Me.grpN.Controls.Add(Me.label_cottonNAppliedPreplant)
        Me.grpN.Controls.Add(Me.text_CottonTargetYield)
        Me.grpN.Controls.Add(Me.label_CottonTargetYield)
        Me.grpN.Location = New System.Drawing.Point(18, 70)
        Me.grpN.Name = "grpN"
        Me.grpN.Size = New System.Drawing.Size(340, 277)
        Me.grpN.TabIndex = 30
        Me.grpN.TabStop = False
        Me.grpN.Text = "N Parameters"
        '
        'text_VarianceCotton
        '
        Me.text_VarianceCotton.Enabled = False
        Me.text_VarianceCotton.Location = New System.Drawing.Point(284, 55)
        Me.text_VarianceCotton.Name = "text_VarianceCotton"
        Me.text_VarianceCotton.Size = New System.Drawing.Size(38, 20)
        Me.text_VarianceCotton.TabIndex = 66
        '
        'chkVarianceCotton
        '
        Me.chkVarianceCotton.AutoSize = True
        Me.chkVarianceCotton.Location = New System.Drawing.Point(163, 58)
        Me.chkVarianceCotton.Name = "chkVarianceCotton"
        Me.chkVarianceCotton.Size = New System.Drawing.Size(111, 17)
        Me.chkVarianceCotton.TabIndex = 64
        Me.chkVarianceCotton.Text = "Yield Variance (%)"
        Me.chkVarianceCotton.UseVisualStyleBackColor = True
        '
        'lblRegions
        '
        Me.lblRegions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegions.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblRegions.Location = New System.Drawing.Point(11, 255)
        Me.lblRegions.Name = "lblRegions"
        Me.lblRegions.Size = New System.Drawing.Size(311, 17)
        Me.lblRegions.TabIndex = 83
        Me.lblRegions.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label24.Location = New System.Drawing.Point(11, 208)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 81
        Me.Label24.Text = "Soil Structure Factor"
        '
        'combo_SoilStructureFactor
        '
        Me.combo_SoilStructureFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_SoilStructureFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilStructureFactor.Location = New System.Drawing.Point(120, 203)
        Me.combo_SoilStructureFactor.Name = "combo_SoilStructureFactor"
        Me.combo_SoilStructureFactor.Size = New System.Drawing.Size(202, 21)
        Me.combo_SoilStructureFactor.TabIndex = 78
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(13, 181)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 13)
        Me.Label25.TabIndex = 79
        Me.Label25.Text = "Soil Type Factor"
        '
        'combo_SoilTypeFactor
        '
        Me.combo_SoilTypeFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_SoilTypeFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilTypeFactor.Location = New System.Drawing.Point(120, 176)
        Me.combo_SoilTypeFactor.Name = "combo_SoilTypeFactor"
        Me.combo_SoilTypeFactor.Size = New System.Drawing.Size(202, 21)
        Me.combo_SoilTypeFactor.TabIndex = 76
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.Location = New System.Drawing.Point(13, 154)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(106, 13)
        Me.Label21.TabIndex = 77
        Me.Label21.Text = "Previous Crop Factor"
        '
        'combo_PreviousCropFactor
        '
        Me.combo_PreviousCropFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PreviousCropFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PreviousCropFactor.Location = New System.Drawing.Point(120, 149)
        Me.combo_PreviousCropFactor.Name = "combo_PreviousCropFactor"
        Me.combo_PreviousCropFactor.Size = New System.Drawing.Size(202, 21)
        Me.combo_PreviousCropFactor.TabIndex = 74
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.Location = New System.Drawing.Point(13, 127)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(85, 13)
        Me.Label22.TabIndex = 75
        Me.Label22.Text = "Production Type"
        '
        'combo_ProductionType
        '
        Me.combo_ProductionType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_ProductionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_ProductionType.Location = New System.Drawing.Point(120, 123)
        Me.combo_ProductionType.Name = "combo_ProductionType"
        Me.combo_ProductionType.Size = New System.Drawing.Size(202, 21)
        Me.combo_ProductionType.TabIndex = 72
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.Location = New System.Drawing.Point(11, 235)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(78, 13)
        Me.Label23.TabIndex = 73
        Me.Label23.Text = "Region Climate"
        '
        'combo_RegionClimate
        '
        Me.combo_RegionClimate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_RegionClimate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_RegionClimate.Location = New System.Drawing.Point(120, 231)
        Me.combo_RegionClimate.Name = "combo_RegionClimate"
        Me.combo_RegionClimate.Size = New System.Drawing.Size(202, 21)
        Me.combo_RegionClimate.TabIndex = 80
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(277, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 72
        Me.Label7.Text = "High"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(200, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "Expected"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(144, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 13)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Low"
        '
        'text_CottonTargetYieldHigh
        '
        Me.text_CottonTargetYieldHigh.Location = New System.Drawing.Point(262, 32)
        Me.text_CottonTargetYieldHigh.Name = "text_CottonTargetYieldHigh"
        Me.text_CottonTargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYieldHigh.TabIndex = 62
        '
        'text_CottonTargetYieldLow
        '
        Me.text_CottonTargetYieldLow.Location = New System.Drawing.Point(129, 32)
        Me.text_CottonTargetYieldLow.Name = "text_CottonTargetYieldLow"
        Me.text_CottonTargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYieldLow.TabIndex = 58
        '
        'text_cottonNAppliedPostplant
        '
        Me.text_cottonNAppliedPostplant.Location = New System.Drawing.Point(262, 84)
        Me.text_cottonNAppliedPostplant.Name = "text_cottonNAppliedPostplant"
        Me.text_cottonNAppliedPostplant.ReadOnly = True
        Me.text_cottonNAppliedPostplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPostplant.TabIndex = 70
        Me.text_cottonNAppliedPostplant.TabStop = False
        '
        'label_cottonNAppliedPostplant
        '
        Me.label_cottonNAppliedPostplant.AutoSize = True
        Me.label_cottonNAppliedPostplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPostplant.Location = New System.Drawing.Point(201, 88)
        Me.label_cottonNAppliedPostplant.Name = "label_cottonNAppliedPostplant"
        Me.label_cottonNAppliedPostplant.Size = New System.Drawing.Size(50, 13)
        Me.label_cottonNAppliedPostplant.TabIndex = 65
        Me.label_cottonNAppliedPostplant.Text = "Post N %"
        '
        'text_cottonNAppliedPreplant
        '
        Me.text_cottonNAppliedPreplant.Location = New System.Drawing.Point(129, 84)
        Me.text_cottonNAppliedPreplant.Name = "text_cottonNAppliedPreplant"
        Me.text_cottonNAppliedPreplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPreplant.TabIndex = 68
        '
        'label_cottonNAppliedPreplant
        '
        Me.label_cottonNAppliedPreplant.AutoSize = True
        Me.label_cottonNAppliedPreplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPreplant.Location = New System.Drawing.Point(13, 88)
        Me.label_cottonNAppliedPreplant.Name = "label_cottonNAppliedPreplant"
        Me.label_cottonNAppliedPreplant.Size = New System.Drawing.Size(106, 13)
        Me.label_cottonNAppliedPreplant.TabIndex = 63
        Me.label_cottonNAppliedPreplant.Text = "% N Applied Preplant"
        '
        'text_CottonTargetYield
        '
        Me.text_CottonTargetYield.Location = New System.Drawing.Point(195, 32)
        Me.text_CottonTargetYield.Name = "text_CottonTargetYield"
        Me.text_CottonTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYield.TabIndex = 60
        '
        'label_CottonTargetYield
        '
        Me.label_CottonTargetYield.AutoSize = True
        Me.label_CottonTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonTargetYield.Location = New System.Drawing.Point(13, 36)
        Me.label_CottonTargetYield.Name = "label_CottonTargetYield"
        Me.label_CottonTargetYield.Size = New System.Drawing.Size(96, 13)
        Me.label_CottonTargetYield.TabIndex = 62
        Me.label_CottonTargetYield.Text = "Target Yield (b/ha)"
        '
        'button_LocationSelect1
        '
        Me.button_LocationSelect1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LocationSelect1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LocationSelect1.Location = New System.Drawing.Point(562, 359)
        Me.button_LocationSelect1.Name = "button_LocationSelect1"
        Me.button_LocationSelect1.Size = New System.Drawing.Size(41, 23)
        Me.button_LocationSelect1.TabIndex = 88
        Me.button_LocationSelect1.Text = "..."
        '
        'text_Location1
        '
        Me.text_Location1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Location1.Location = New System.Drawing.Point(73, 360)
        Me.text_Location1.Name = "text_Location1"
        Me.text_Location1.ReadOnly = True
        Me.text_Location1.Size = New System.Drawing.Size(463, 20)
        Me.text_Location1.TabIndex = 86
        '
        'combo_LocationSoil1
        '
        Me.combo_LocationSoil1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_LocationSoil1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_LocationSoil1.Location = New System.Drawing.Point(73, 386)
        Me.combo_LocationSoil1.Name = "combo_LocationSoil1"
        Me.combo_LocationSoil1.Size = New System.Drawing.Size(463, 21)
        Me.combo_LocationSoil1.TabIndex = 90
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(18, 386)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 24)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Soil Type"
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(18, 362)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 24)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Location"
        '
        'button_CottonDefaults
        '
        Me.button_CottonDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_CottonDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_CottonDefaults.Location = New System.Drawing.Point(526, 10)
        Me.button_CottonDefaults.Name = "button_CottonDefaults"
        Me.button_CottonDefaults.Size = New System.Drawing.Size(75, 23)
        Me.button_CottonDefaults.TabIndex = 56
        Me.button_CottonDefaults.Text = "Defaults"
        Me.button_CottonDefaults.Visible = False
        '
        'date_CottonHarvestDate
        '
        '
        '
        '
        Me.date_CottonHarvestDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonHarvestDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.ButtonClear.Visible = True
        Me.date_CottonHarvestDate.ButtonDropDown.Visible = True
        Me.date_CottonHarvestDate.Location = New System.Drawing.Point(97, 38)
        '
        '
        '
        Me.date_CottonHarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_CottonHarvestDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_CottonHarvestDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_CottonHarvestDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.TodayButtonVisible = True
        Me.date_CottonHarvestDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_CottonHarvestDate.Name = "date_CottonHarvestDate"
        Me.date_CottonHarvestDate.Size = New System.Drawing.Size(132, 20)
        Me.date_CottonHarvestDate.TabIndex = 54
        '
        'Label_CottonHarvestDate
        '
        Me.Label_CottonHarvestDate.AutoSize = True
        Me.Label_CottonHarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonHarvestDate.Location = New System.Drawing.Point(20, 40)
        Me.Label_CottonHarvestDate.Name = "Label_CottonHarvestDate"
        Me.Label_CottonHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_CottonHarvestDate.TabIndex = 6
        Me.Label_CottonHarvestDate.Text = "Harvest Date"
        '
        'date_CottonPlantingDate
        '
        '
        '
        '
        Me.date_CottonPlantingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonPlantingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.ButtonClear.Visible = True
        Me.date_CottonPlantingDate.ButtonDropDown.Visible = True
        Me.date_CottonPlantingDate.Location = New System.Drawing.Point(97, 12)
        '
        '
        '
        Me.date_CottonPlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_CottonPlantingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_CottonPlantingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_CottonPlantingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_CottonPlantingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_CottonPlantingDate.Name = "date_CottonPlantingDate"
        Me.date_CottonPlantingDate.Size = New System.Drawing.Size(132, 20)
        Me.date_CottonPlantingDate.TabIndex = 52
        '
        'Label_CottonPlantingDate
        '
        Me.Label_CottonPlantingDate.AutoSize = True
        Me.Label_CottonPlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonPlantingDate.Location = New System.Drawing.Point(20, 15)
        Me.Label_CottonPlantingDate.Name = "Label_CottonPlantingDate"
        Me.Label_CottonPlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_CottonPlantingDate.TabIndex = 4
        Me.Label_CottonPlantingDate.Text = "Planting Date"
        '
        'stCotton
        '
        Me.stCotton.AttachedControl = Me.SuperTabControlPanel3
        Me.stCotton.GlobalItem = False
        Me.stCotton.Name = "stCotton"
        Me.stCotton.Text = "Cotton Details"
        '
        'SuperTabControlPanel5
        '
        Me.SuperTabControlPanel5.Controls.Add(Me.group_Manure)
        Me.SuperTabControlPanel5.Controls.Add(Me.group_PastPaddockCrop)
        Me.SuperTabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel5.Name = "SuperTabControlPanel5"
        Me.SuperTabControlPanel5.Size = New System.Drawing.Size(619, 487)
        Me.SuperTabControlPanel5.TabIndex = 0
        Me.SuperTabControlPanel5.TabItem = Me.stPaddockHistory
        '
        'group_Manure
        '
        Me.group_Manure.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Manure.Controls.Add(Me.text_PUm4ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm3ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm2ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm1ManureRate)
        Me.group_Manure.Controls.Add(Me.Label20)
        Me.group_Manure.Controls.Add(Me.label_ManureApplication)
        Me.group_Manure.Controls.Add(Me.label_ManureType)
        Me.group_Manure.Controls.Add(Me.combo_PUm4ManureApplicationID)
        Me.group_Manure.Controls.Add(Me.combo_PUm3ManureApplicationID)
        Me.group_Manure.Controls.Add(Me.combo_PUm2ManureApplicationID)
        Me.group_Manure.Controls.Add(Me.combo_PUm1ManureApplicationID)
        Me.group_Manure.Controls.Add(Me.combo_PUm4ManureTypeID)
        Me.group_Manure.Controls.Add(Me.label_PUm4ManureTypeID)
        Me.group_Manure.Controls.Add(Me.combo_PUm3ManureTypeID)
        Me.group_Manure.Controls.Add(Me.label_PUm3ManureTypeID)
        Me.group_Manure.Controls.Add(Me.combo_PUm2ManureTypeID)
        Me.group_Manure.Controls.Add(Me.label_PUm2ManureTypeID)
        Me.group_Manure.Controls.Add(Me.combo_PUm1ManureTypeID)
        Me.group_Manure.Controls.Add(Me.label_PUm1ManureTypeID)
        Me.group_Manure.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Manure.Location = New System.Drawing.Point(22, 130)
        Me.group_Manure.Name = "group_Manure"
        Me.group_Manure.Size = New System.Drawing.Size(565, 140)
        Me.group_Manure.TabIndex = 13
        Me.group_Manure.TabStop = False
        Me.group_Manure.Text = "Manure History"
        '
        'text_PUm4ManureRate
        '
        Me.text_PUm4ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm4ManureRate.Location = New System.Drawing.Point(489, 108)
        Me.text_PUm4ManureRate.Name = "text_PUm4ManureRate"
        Me.text_PUm4ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm4ManureRate.TabIndex = 120
        '
        'text_PUm3ManureRate
        '
        Me.text_PUm3ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm3ManureRate.Location = New System.Drawing.Point(489, 83)
        Me.text_PUm3ManureRate.Name = "text_PUm3ManureRate"
        Me.text_PUm3ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm3ManureRate.TabIndex = 114
        '
        'text_PUm2ManureRate
        '
        Me.text_PUm2ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm2ManureRate.Location = New System.Drawing.Point(489, 59)
        Me.text_PUm2ManureRate.Name = "text_PUm2ManureRate"
        Me.text_PUm2ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm2ManureRate.TabIndex = 108
        '
        'text_PUm1ManureRate
        '
        Me.text_PUm1ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm1ManureRate.Location = New System.Drawing.Point(489, 35)
        Me.text_PUm1ManureRate.Name = "text_PUm1ManureRate"
        Me.text_PUm1ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm1ManureRate.TabIndex = 102
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label20.Location = New System.Drawing.Point(489, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 20)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Rate (t/ha)"
        '
        'label_ManureApplication
        '
        Me.label_ManureApplication.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_ManureApplication.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureApplication.Location = New System.Drawing.Point(289, 16)
        Me.label_ManureApplication.Name = "label_ManureApplication"
        Me.label_ManureApplication.Size = New System.Drawing.Size(104, 20)
        Me.label_ManureApplication.TabIndex = 1
        Me.label_ManureApplication.Text = "Manure Application"
        '
        'label_ManureType
        '
        Me.label_ManureType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureType.Location = New System.Drawing.Point(96, 16)
        Me.label_ManureType.Name = "label_ManureType"
        Me.label_ManureType.Size = New System.Drawing.Size(104, 20)
        Me.label_ManureType.TabIndex = 0
        Me.label_ManureType.Text = "Manure Type"
        '
        'combo_PUm4ManureApplicationID
        '
        Me.combo_PUm4ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureApplicationID.Location = New System.Drawing.Point(289, 108)
        Me.combo_PUm4ManureApplicationID.Name = "combo_PUm4ManureApplicationID"
        Me.combo_PUm4ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm4ManureApplicationID.TabIndex = 118
        '
        'combo_PUm3ManureApplicationID
        '
        Me.combo_PUm3ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureApplicationID.Location = New System.Drawing.Point(289, 84)
        Me.combo_PUm3ManureApplicationID.Name = "combo_PUm3ManureApplicationID"
        Me.combo_PUm3ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm3ManureApplicationID.TabIndex = 112
        '
        'combo_PUm2ManureApplicationID
        '
        Me.combo_PUm2ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureApplicationID.Location = New System.Drawing.Point(289, 60)
        Me.combo_PUm2ManureApplicationID.Name = "combo_PUm2ManureApplicationID"
        Me.combo_PUm2ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm2ManureApplicationID.TabIndex = 106
        '
        'combo_PUm1ManureApplicationID
        '
        Me.combo_PUm1ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureApplicationID.Location = New System.Drawing.Point(289, 36)
        Me.combo_PUm1ManureApplicationID.Name = "combo_PUm1ManureApplicationID"
        Me.combo_PUm1ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm1ManureApplicationID.TabIndex = 100
        '
        'combo_PUm4ManureTypeID
        '
        Me.combo_PUm4ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureTypeID.Location = New System.Drawing.Point(96, 108)
        Me.combo_PUm4ManureTypeID.Name = "combo_PUm4ManureTypeID"
        Me.combo_PUm4ManureTypeID.Size = New System.Drawing.Size(185, 21)
        Me.combo_PUm4ManureTypeID.TabIndex = 116
        '
        'label_PUm4ManureTypeID
        '
        Me.label_PUm4ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm4ManureTypeID.Location = New System.Drawing.Point(12, 108)
        Me.label_PUm4ManureTypeID.Name = "label_PUm4ManureTypeID"
        Me.label_PUm4ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm4ManureTypeID.TabIndex = 15
        Me.label_PUm4ManureTypeID.Text = "4 years ago"
        '
        'combo_PUm3ManureTypeID
        '
        Me.combo_PUm3ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureTypeID.Location = New System.Drawing.Point(96, 84)
        Me.combo_PUm3ManureTypeID.Name = "combo_PUm3ManureTypeID"
        Me.combo_PUm3ManureTypeID.Size = New System.Drawing.Size(185, 21)
        Me.combo_PUm3ManureTypeID.TabIndex = 110
        '
        'label_PUm3ManureTypeID
        '
        Me.label_PUm3ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3ManureTypeID.Location = New System.Drawing.Point(12, 84)
        Me.label_PUm3ManureTypeID.Name = "label_PUm3ManureTypeID"
        Me.label_PUm3ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm3ManureTypeID.TabIndex = 11
        Me.label_PUm3ManureTypeID.Text = "3 years ago"
        '
        'combo_PUm2ManureTypeID
        '
        Me.combo_PUm2ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureTypeID.Location = New System.Drawing.Point(96, 60)
        Me.combo_PUm2ManureTypeID.Name = "combo_PUm2ManureTypeID"
        Me.combo_PUm2ManureTypeID.Size = New System.Drawing.Size(185, 21)
        Me.combo_PUm2ManureTypeID.TabIndex = 104
        '
        'label_PUm2ManureTypeID
        '
        Me.label_PUm2ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2ManureTypeID.Location = New System.Drawing.Point(12, 60)
        Me.label_PUm2ManureTypeID.Name = "label_PUm2ManureTypeID"
        Me.label_PUm2ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm2ManureTypeID.TabIndex = 7
        Me.label_PUm2ManureTypeID.Text = "2 years ago"
        '
        'combo_PUm1ManureTypeID
        '
        Me.combo_PUm1ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureTypeID.Location = New System.Drawing.Point(96, 36)
        Me.combo_PUm1ManureTypeID.Name = "combo_PUm1ManureTypeID"
        Me.combo_PUm1ManureTypeID.Size = New System.Drawing.Size(185, 21)
        Me.combo_PUm1ManureTypeID.TabIndex = 98
        '
        'label_PUm1ManureTypeID
        '
        Me.label_PUm1ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1ManureTypeID.Location = New System.Drawing.Point(12, 36)
        Me.label_PUm1ManureTypeID.Name = "label_PUm1ManureTypeID"
        Me.label_PUm1ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm1ManureTypeID.TabIndex = 3
        Me.label_PUm1ManureTypeID.Text = "Last year"
        '
        'group_PastPaddockCrop
        '
        Me.group_PastPaddockCrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm3PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm3PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm2PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm2PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm1PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm1PastPaddockCropID)
        Me.group_PastPaddockCrop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_PastPaddockCrop.Location = New System.Drawing.Point(22, 26)
        Me.group_PastPaddockCrop.Name = "group_PastPaddockCrop"
        Me.group_PastPaddockCrop.Size = New System.Drawing.Size(565, 96)
        Me.group_PastPaddockCrop.TabIndex = 12
        Me.group_PastPaddockCrop.TabStop = False
        Me.group_PastPaddockCrop.Text = "Past Paddock Crop History"
        '
        'combo_PUm3PastPaddockCropID
        '
        Me.combo_PUm3PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3PastPaddockCropID.Location = New System.Drawing.Point(96, 64)
        Me.combo_PUm3PastPaddockCropID.Name = "combo_PUm3PastPaddockCropID"
        Me.combo_PUm3PastPaddockCropID.Size = New System.Drawing.Size(461, 21)
        Me.combo_PUm3PastPaddockCropID.TabIndex = 96
        '
        'label_PUm3PastPaddockCropID
        '
        Me.label_PUm3PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3PastPaddockCropID.Location = New System.Drawing.Point(12, 64)
        Me.label_PUm3PastPaddockCropID.Name = "label_PUm3PastPaddockCropID"
        Me.label_PUm3PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm3PastPaddockCropID.TabIndex = 4
        Me.label_PUm3PastPaddockCropID.Text = "3 years ago"
        '
        'combo_PUm2PastPaddockCropID
        '
        Me.combo_PUm2PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2PastPaddockCropID.Location = New System.Drawing.Point(96, 40)
        Me.combo_PUm2PastPaddockCropID.Name = "combo_PUm2PastPaddockCropID"
        Me.combo_PUm2PastPaddockCropID.Size = New System.Drawing.Size(461, 21)
        Me.combo_PUm2PastPaddockCropID.TabIndex = 94
        '
        'label_PUm2PastPaddockCropID
        '
        Me.label_PUm2PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2PastPaddockCropID.Location = New System.Drawing.Point(12, 40)
        Me.label_PUm2PastPaddockCropID.Name = "label_PUm2PastPaddockCropID"
        Me.label_PUm2PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm2PastPaddockCropID.TabIndex = 2
        Me.label_PUm2PastPaddockCropID.Text = "2 years ago"
        '
        'combo_PUm1PastPaddockCropID
        '
        Me.combo_PUm1PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1PastPaddockCropID.Location = New System.Drawing.Point(96, 16)
        Me.combo_PUm1PastPaddockCropID.Name = "combo_PUm1PastPaddockCropID"
        Me.combo_PUm1PastPaddockCropID.Size = New System.Drawing.Size(461, 21)
        Me.combo_PUm1PastPaddockCropID.TabIndex = 92
        '
        'label_PUm1PastPaddockCropID
        '
        Me.label_PUm1PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1PastPaddockCropID.Location = New System.Drawing.Point(12, 16)
        Me.label_PUm1PastPaddockCropID.Name = "label_PUm1PastPaddockCropID"
        Me.label_PUm1PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm1PastPaddockCropID.TabIndex = 0
        Me.label_PUm1PastPaddockCropID.Text = "Last year"
        '
        'stPaddockHistory
        '
        Me.stPaddockHistory.AttachedControl = Me.SuperTabControlPanel5
        Me.stPaddockHistory.GlobalItem = False
        Me.stPaddockHistory.Name = "stPaddockHistory"
        Me.stPaddockHistory.Text = "Paddock History"
        '
        'SuperTabControlPanel4
        '
        Me.SuperTabControlPanel4.Controls.Add(Me.GroupBox10)
        Me.SuperTabControlPanel4.Controls.Add(Me.group_Overrides)
        Me.SuperTabControlPanel4.Controls.Add(Me.GroupBox9)
        Me.SuperTabControlPanel4.Controls.Add(Me.GroupBox7)
        Me.SuperTabControlPanel4.Controls.Add(Me.GroupBox4)
        Me.SuperTabControlPanel4.Controls.Add(Me.group_Sample)
        Me.SuperTabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        Me.SuperTabControlPanel4.Size = New System.Drawing.Size(619, 487)
        Me.SuperTabControlPanel4.TabIndex = 0
        Me.SuperTabControlPanel4.TabItem = Me.stSugarcane
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.ButtonX2)
        Me.GroupBox10.Controls.Add(Me.ButtonX1)
        Me.GroupBox10.Controls.Add(Me.lbxSelectedPaddocks)
        Me.GroupBox10.Location = New System.Drawing.Point(13, 335)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(602, 144)
        Me.GroupBox10.TabIndex = 17
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Associated Paddocks"
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX2.Image = My.Resources.Resources.trash__delete__16x16
        Me.ButtonX2.Location = New System.Drawing.Point(475, 60)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(119, 23)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.TabIndex = 50
        Me.ButtonX2.Text = "Delete Selected"
        Me.ButtonX2.ThemeAware = True
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ButtonX1.Image = My.Resources.Resources.add_icon
        Me.ButtonX1.Location = New System.Drawing.Point(475, 27)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(119, 23)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 162
        Me.ButtonX1.Text = "Add"
        Me.ButtonX1.ThemeAware = True
        '
        'lbxSelectedPaddocks
        '
        Me.lbxSelectedPaddocks.FormattingEnabled = True
        Me.lbxSelectedPaddocks.Location = New System.Drawing.Point(9, 22)
        Me.lbxSelectedPaddocks.Name = "lbxSelectedPaddocks"
        Me.lbxSelectedPaddocks.Size = New System.Drawing.Size(456, 108)
        Me.lbxSelectedPaddocks.TabIndex = 17
        '
        'group_Overrides
        '
        Me.group_Overrides.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Overrides.Controls.Add(Me.label_NonTestedOrganicC)
        Me.group_Overrides.Controls.Add(Me.text_NonTestedNitricK)
        Me.group_Overrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Overrides.Location = New System.Drawing.Point(405, 250)
        Me.group_Overrides.Name = "group_Overrides"
        Me.group_Overrides.Size = New System.Drawing.Size(204, 82)
        Me.group_Overrides.TabIndex = 16
        Me.group_Overrides.TabStop = False
        Me.group_Overrides.Text = "Overrides"
        '
        'label_NonTestedOrganicC
        '
        Me.label_NonTestedOrganicC.AutoSize = True
        Me.label_NonTestedOrganicC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_NonTestedOrganicC.Location = New System.Drawing.Point(4, 19)
        Me.label_NonTestedOrganicC.Name = "label_NonTestedOrganicC"
        Me.label_NonTestedOrganicC.Size = New System.Drawing.Size(97, 13)
        Me.label_NonTestedOrganicC.TabIndex = 2
        Me.label_NonTestedOrganicC.Text = "NonTested Nitric K"
        '
        'text_NonTestedNitricK
        '
        Me.text_NonTestedNitricK.Location = New System.Drawing.Point(107, 16)
        Me.text_NonTestedNitricK.Name = "text_NonTestedNitricK"
        Me.text_NonTestedNitricK.Size = New System.Drawing.Size(50, 20)
        Me.text_NonTestedNitricK.TabIndex = 160
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.Combo_MillByProductRate)
        Me.GroupBox9.Controls.Add(Me.combo_millbyproduct)
        Me.GroupBox9.Controls.Add(Me.lblAppRate)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox9.Location = New System.Drawing.Point(13, 249)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(384, 83)
        Me.GroupBox9.TabIndex = 15
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Mill By-Product Details"
        '
        'Combo_MillByProductRate
        '
        Me.Combo_MillByProductRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_MillByProductRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_MillByProductRate.Location = New System.Drawing.Point(97, 45)
        Me.Combo_MillByProductRate.Name = "Combo_MillByProductRate"
        Me.Combo_MillByProductRate.Size = New System.Drawing.Size(260, 21)
        Me.Combo_MillByProductRate.TabIndex = 158
        '
        'combo_millbyproduct
        '
        Me.combo_millbyproduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_millbyproduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_millbyproduct.Location = New System.Drawing.Point(96, 19)
        Me.combo_millbyproduct.Name = "combo_millbyproduct"
        Me.combo_millbyproduct.Size = New System.Drawing.Size(261, 21)
        Me.combo_millbyproduct.TabIndex = 156
        '
        'lblAppRate
        '
        Me.lblAppRate.AutoSize = True
        Me.lblAppRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAppRate.Location = New System.Drawing.Point(6, 48)
        Me.lblAppRate.Name = "lblAppRate"
        Me.lblAppRate.Size = New System.Drawing.Size(85, 13)
        Me.lblAppRate.TabIndex = 2
        Me.lblAppRate.Text = "Application Rate"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.Location = New System.Drawing.Point(8, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Product Type"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.text_KEstimate)
        Me.GroupBox7.Controls.Add(Me.lblKEstimate)
        Me.GroupBox7.Controls.Add(Me.text_SEstimate)
        Me.GroupBox7.Controls.Add(Me.lblSEstimate)
        Me.GroupBox7.Controls.Add(Me.text_NEstimate)
        Me.GroupBox7.Controls.Add(Me.lblNEstimate)
        Me.GroupBox7.Controls.Add(Me.Text_KConcentration)
        Me.GroupBox7.Controls.Add(Me.lblKConcentration)
        Me.GroupBox7.Controls.Add(Me.Text_SConcentration)
        Me.GroupBox7.Controls.Add(Me.lblSConcentration)
        Me.GroupBox7.Controls.Add(Me.Text_NConcentration)
        Me.GroupBox7.Controls.Add(Me.lblNConcentration)
        Me.GroupBox7.Controls.Add(Me.text_IrrigationVolume)
        Me.GroupBox7.Controls.Add(Me.Combo_Irrigation)
        Me.GroupBox7.Controls.Add(Me.lblVolume)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox7.Location = New System.Drawing.Point(278, 94)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(331, 148)
        Me.GroupBox7.TabIndex = 14
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Irrigation Details"
        '
        'text_KEstimate
        '
        Me.text_KEstimate.Enabled = False
        Me.text_KEstimate.Location = New System.Drawing.Point(281, 111)
        Me.text_KEstimate.Name = "text_KEstimate"
        Me.text_KEstimate.Size = New System.Drawing.Size(38, 20)
        Me.text_KEstimate.TabIndex = 154
        '
        'lblKEstimate
        '
        Me.lblKEstimate.AutoSize = True
        Me.lblKEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblKEstimate.Location = New System.Drawing.Point(182, 116)
        Me.lblKEstimate.Name = "lblKEstimate"
        Me.lblKEstimate.Size = New System.Drawing.Size(95, 13)
        Me.lblKEstimate.TabIndex = 32
        Me.lblKEstimate.Text = "K Estimate (kg/ha)"
        '
        'text_SEstimate
        '
        Me.text_SEstimate.Enabled = False
        Me.text_SEstimate.Location = New System.Drawing.Point(281, 89)
        Me.text_SEstimate.Name = "text_SEstimate"
        Me.text_SEstimate.Size = New System.Drawing.Size(38, 20)
        Me.text_SEstimate.TabIndex = 150
        '
        'lblSEstimate
        '
        Me.lblSEstimate.AutoSize = True
        Me.lblSEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblSEstimate.Location = New System.Drawing.Point(182, 93)
        Me.lblSEstimate.Name = "lblSEstimate"
        Me.lblSEstimate.Size = New System.Drawing.Size(95, 13)
        Me.lblSEstimate.TabIndex = 30
        Me.lblSEstimate.Text = "S Estimate (kg/ha)"
        '
        'text_NEstimate
        '
        Me.text_NEstimate.Enabled = False
        Me.text_NEstimate.Location = New System.Drawing.Point(281, 66)
        Me.text_NEstimate.Name = "text_NEstimate"
        Me.text_NEstimate.Size = New System.Drawing.Size(38, 20)
        Me.text_NEstimate.TabIndex = 146
        '
        'lblNEstimate
        '
        Me.lblNEstimate.AutoSize = True
        Me.lblNEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblNEstimate.Location = New System.Drawing.Point(182, 70)
        Me.lblNEstimate.Name = "lblNEstimate"
        Me.lblNEstimate.Size = New System.Drawing.Size(96, 13)
        Me.lblNEstimate.TabIndex = 28
        Me.lblNEstimate.Text = "N Estimate (kg/ha)"
        '
        'Text_KConcentration
        '
        Me.Text_KConcentration.Enabled = False
        Me.Text_KConcentration.Location = New System.Drawing.Point(127, 112)
        Me.Text_KConcentration.Name = "Text_KConcentration"
        Me.Text_KConcentration.Size = New System.Drawing.Size(38, 20)
        Me.Text_KConcentration.TabIndex = 152
        '
        'lblKConcentration
        '
        Me.lblKConcentration.AutoSize = True
        Me.lblKConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblKConcentration.Location = New System.Drawing.Point(8, 116)
        Me.lblKConcentration.Name = "lblKConcentration"
        Me.lblKConcentration.Size = New System.Drawing.Size(117, 13)
        Me.lblKConcentration.TabIndex = 26
        Me.lblKConcentration.Text = "K Concentration (mg/L)"
        '
        'Text_SConcentration
        '
        Me.Text_SConcentration.Enabled = False
        Me.Text_SConcentration.Location = New System.Drawing.Point(127, 89)
        Me.Text_SConcentration.Name = "Text_SConcentration"
        Me.Text_SConcentration.Size = New System.Drawing.Size(38, 20)
        Me.Text_SConcentration.TabIndex = 148
        '
        'lblSConcentration
        '
        Me.lblSConcentration.AutoSize = True
        Me.lblSConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblSConcentration.Location = New System.Drawing.Point(8, 93)
        Me.lblSConcentration.Name = "lblSConcentration"
        Me.lblSConcentration.Size = New System.Drawing.Size(117, 13)
        Me.lblSConcentration.TabIndex = 24
        Me.lblSConcentration.Text = "S Concentration (mg/L)"
        '
        'Text_NConcentration
        '
        Me.Text_NConcentration.Enabled = False
        Me.Text_NConcentration.Location = New System.Drawing.Point(127, 66)
        Me.Text_NConcentration.Name = "Text_NConcentration"
        Me.Text_NConcentration.Size = New System.Drawing.Size(38, 20)
        Me.Text_NConcentration.TabIndex = 144
        '
        'lblNConcentration
        '
        Me.lblNConcentration.AutoSize = True
        Me.lblNConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblNConcentration.Location = New System.Drawing.Point(8, 70)
        Me.lblNConcentration.Name = "lblNConcentration"
        Me.lblNConcentration.Size = New System.Drawing.Size(118, 13)
        Me.lblNConcentration.TabIndex = 22
        Me.lblNConcentration.Text = "N Concentration (mg/L)"
        '
        'text_IrrigationVolume
        '
        Me.text_IrrigationVolume.Enabled = False
        Me.text_IrrigationVolume.Location = New System.Drawing.Point(127, 40)
        Me.text_IrrigationVolume.Name = "text_IrrigationVolume"
        Me.text_IrrigationVolume.Size = New System.Drawing.Size(38, 20)
        Me.text_IrrigationVolume.TabIndex = 142
        '
        'Combo_Irrigation
        '
        Me.Combo_Irrigation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_Irrigation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Irrigation.Location = New System.Drawing.Point(127, 16)
        Me.Combo_Irrigation.Name = "Combo_Irrigation"
        Me.Combo_Irrigation.Size = New System.Drawing.Size(112, 21)
        Me.Combo_Irrigation.TabIndex = 140
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVolume.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblVolume.Location = New System.Drawing.Point(8, 44)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(120, 13)
        Me.lblVolume.TabIndex = 4
        Me.lblVolume.Text = "Volume (ML/ha/annum)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(8, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Irrigation"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Combo_DryMassRating)
        Me.GroupBox4.Controls.Add(Me.lblDryMassRating)
        Me.GroupBox4.Controls.Add(Me.Combo_Harvested)
        Me.GroupBox4.Controls.Add(Me.lblHarvested)
        Me.GroupBox4.Controls.Add(Me.Combo_LegumeCrop)
        Me.GroupBox4.Controls.Add(Me.Combo_PlantType)
        Me.GroupBox4.Controls.Add(Me.lblLegumeType)
        Me.GroupBox4.Controls.Add(Me.Combo_CropClass)
        Me.GroupBox4.Controls.Add(Me.lblPlantType)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(13, 94)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(252, 148)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Crop Details"
        '
        'Combo_DryMassRating
        '
        Me.Combo_DryMassRating.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_DryMassRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_DryMassRating.Enabled = False
        Me.Combo_DryMassRating.Location = New System.Drawing.Point(96, 108)
        Me.Combo_DryMassRating.Name = "Combo_DryMassRating"
        Me.Combo_DryMassRating.Size = New System.Drawing.Size(135, 21)
        Me.Combo_DryMassRating.TabIndex = 138
        '
        'lblDryMassRating
        '
        Me.lblDryMassRating.AutoSize = True
        Me.lblDryMassRating.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDryMassRating.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblDryMassRating.Location = New System.Drawing.Point(8, 111)
        Me.lblDryMassRating.Name = "lblDryMassRating"
        Me.lblDryMassRating.Size = New System.Drawing.Size(85, 13)
        Me.lblDryMassRating.TabIndex = 25
        Me.lblDryMassRating.Text = "Dry Mass Rating"
        '
        'Combo_Harvested
        '
        Me.Combo_Harvested.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_Harvested.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Harvested.Enabled = False
        Me.Combo_Harvested.Location = New System.Drawing.Point(96, 85)
        Me.Combo_Harvested.Name = "Combo_Harvested"
        Me.Combo_Harvested.Size = New System.Drawing.Size(135, 21)
        Me.Combo_Harvested.TabIndex = 136
        '
        'lblHarvested
        '
        Me.lblHarvested.AutoSize = True
        Me.lblHarvested.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHarvested.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblHarvested.Location = New System.Drawing.Point(8, 88)
        Me.lblHarvested.Name = "lblHarvested"
        Me.lblHarvested.Size = New System.Drawing.Size(56, 13)
        Me.lblHarvested.TabIndex = 23
        Me.lblHarvested.Text = "Harvested"
        '
        'Combo_LegumeCrop
        '
        Me.Combo_LegumeCrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_LegumeCrop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_LegumeCrop.Enabled = False
        Me.Combo_LegumeCrop.Location = New System.Drawing.Point(96, 62)
        Me.Combo_LegumeCrop.Name = "Combo_LegumeCrop"
        Me.Combo_LegumeCrop.Size = New System.Drawing.Size(135, 21)
        Me.Combo_LegumeCrop.TabIndex = 134
        '
        'Combo_PlantType
        '
        Me.Combo_PlantType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_PlantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_PlantType.Location = New System.Drawing.Point(96, 39)
        Me.Combo_PlantType.Name = "Combo_PlantType"
        Me.Combo_PlantType.Size = New System.Drawing.Size(135, 21)
        Me.Combo_PlantType.TabIndex = 132
        '
        'lblLegumeType
        '
        Me.lblLegumeType.AutoSize = True
        Me.lblLegumeType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLegumeType.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblLegumeType.Location = New System.Drawing.Point(8, 65)
        Me.lblLegumeType.Name = "lblLegumeType"
        Me.lblLegumeType.Size = New System.Drawing.Size(70, 13)
        Me.lblLegumeType.TabIndex = 19
        Me.lblLegumeType.Text = "Legume Crop"
        '
        'Combo_CropClass
        '
        Me.Combo_CropClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_CropClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_CropClass.Location = New System.Drawing.Point(96, 16)
        Me.Combo_CropClass.Name = "Combo_CropClass"
        Me.Combo_CropClass.Size = New System.Drawing.Size(135, 21)
        Me.Combo_CropClass.TabIndex = 130
        '
        'lblPlantType
        '
        Me.lblPlantType.AutoSize = True
        Me.lblPlantType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPlantType.Location = New System.Drawing.Point(8, 44)
        Me.lblPlantType.Name = "lblPlantType"
        Me.lblPlantType.Size = New System.Drawing.Size(58, 13)
        Me.lblPlantType.TabIndex = 4
        Me.lblPlantType.Text = "Plant Type"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(8, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Crop Class"
        '
        'group_Sample
        '
        Me.group_Sample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Sample.Controls.Add(Me.Text_ADYP)
        Me.group_Sample.Controls.Add(Me.Label10)
        Me.group_Sample.Controls.Add(Me.text_ABY)
        Me.group_Sample.Controls.Add(Me.text_DYP)
        Me.group_Sample.Controls.Add(Me.combo_District)
        Me.group_Sample.Controls.Add(Me.Label_HarvestDate)
        Me.group_Sample.Controls.Add(Me.Label_DYP)
        Me.group_Sample.Controls.Add(Me.Label_District)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(13, 15)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(596, 74)
        Me.group_Sample.TabIndex = 11
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "District Details"
        '
        'Text_ADYP
        '
        Me.Text_ADYP.Location = New System.Drawing.Point(469, 41)
        Me.Text_ADYP.Name = "Text_ADYP"
        Me.Text_ADYP.Size = New System.Drawing.Size(60, 20)
        Me.Text_ADYP.TabIndex = 128
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(350, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Adjusted Yield Potential"
        '
        'text_ABY
        '
        Me.text_ABY.Location = New System.Drawing.Point(96, 41)
        Me.text_ABY.Name = "text_ABY"
        Me.text_ABY.Size = New System.Drawing.Size(60, 20)
        Me.text_ABY.TabIndex = 124
        '
        'text_DYP
        '
        Me.text_DYP.Location = New System.Drawing.Point(469, 16)
        Me.text_DYP.Name = "text_DYP"
        Me.text_DYP.Size = New System.Drawing.Size(60, 20)
        Me.text_DYP.TabIndex = 126
        '
        'combo_District
        '
        Me.combo_District.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_District.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_District.Location = New System.Drawing.Point(96, 16)
        Me.combo_District.Name = "combo_District"
        Me.combo_District.Size = New System.Drawing.Size(228, 21)
        Me.combo_District.TabIndex = 122
        '
        'Label_HarvestDate
        '
        Me.Label_HarvestDate.AutoSize = True
        Me.Label_HarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_HarvestDate.Location = New System.Drawing.Point(8, 44)
        Me.Label_HarvestDate.Name = "Label_HarvestDate"
        Me.Label_HarvestDate.Size = New System.Drawing.Size(82, 13)
        Me.Label_HarvestDate.TabIndex = 4
        Me.Label_HarvestDate.Text = "Avg Block Yield"
        '
        'Label_DYP
        '
        Me.Label_DYP.AutoSize = True
        Me.Label_DYP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_DYP.Location = New System.Drawing.Point(365, 19)
        Me.Label_DYP.Name = "Label_DYP"
        Me.Label_DYP.Size = New System.Drawing.Size(103, 13)
        Me.Label_DYP.TabIndex = 2
        Me.Label_DYP.Text = "Yield Potential (t/ha)"
        '
        'Label_District
        '
        Me.Label_District.AutoSize = True
        Me.Label_District.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_District.Location = New System.Drawing.Point(8, 19)
        Me.Label_District.Name = "Label_District"
        Me.Label_District.Size = New System.Drawing.Size(39, 13)
        Me.Label_District.TabIndex = 0
        Me.Label_District.Text = "District"
        '
        'stSugarcane
        '
        Me.stSugarcane.AttachedControl = Me.SuperTabControlPanel4
        Me.stSugarcane.GlobalItem = False
        Me.stSugarcane.Name = "stSugarcane"
        Me.stSugarcane.Text = "Sugarcane Details"
        '
        'SuperTabControlPanel6
        '
        Me.SuperTabControlPanel6.Controls.Add(Me.GroupBox11)
        Me.SuperTabControlPanel6.Controls.Add(Me.GroupBox13)
        Me.SuperTabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel6.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel6.Name = "SuperTabControlPanel6"
        Me.SuperTabControlPanel6.Size = New System.Drawing.Size(721, 487)
        Me.SuperTabControlPanel6.TabIndex = 0
        Me.SuperTabControlPanel6.TabItem = Me.stWAGrain
        '
        'GroupBox11
        '
        Me.GroupBox11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox11.Controls.Add(Me.txtYVWA)
        Me.GroupBox11.Controls.Add(Me.chkYVWA)
        Me.GroupBox11.Controls.Add(Me.Label60)
        Me.GroupBox11.Controls.Add(Me.Label50)
        Me.GroupBox11.Controls.Add(Me.Label49)
        Me.GroupBox11.Controls.Add(Me.txtTargetYieldHigh)
        Me.GroupBox11.Controls.Add(Me.txtTargetYieldLow)
        Me.GroupBox11.Controls.Add(Me.Label37)
        Me.GroupBox11.Controls.Add(Me.Label38)
        Me.GroupBox11.Controls.Add(Me.txtExpectedGrainPrice)
        Me.GroupBox11.Controls.Add(Me.Label39)
        Me.GroupBox11.Controls.Add(Me.cboCropType)
        Me.GroupBox11.Controls.Add(Me.Label40)
        Me.GroupBox11.Controls.Add(Me.txtTargetYield)
        Me.GroupBox11.Controls.Add(Me.Label41)
        Me.GroupBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox11.Location = New System.Drawing.Point(73, 25)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(528, 158)
        Me.GroupBox11.TabIndex = 4
        Me.GroupBox11.TabStop = False
        '
        'txtYVWA
        '
        Me.txtYVWA.Enabled = False
        Me.txtYVWA.Location = New System.Drawing.Point(306, 123)
        Me.txtYVWA.Name = "txtYVWA"
        Me.txtYVWA.Size = New System.Drawing.Size(38, 20)
        Me.txtYVWA.TabIndex = 178
        Me.txtYVWA.Visible = False
        '
        'chkYVWA
        '
        Me.chkYVWA.AutoSize = True
        Me.chkYVWA.Location = New System.Drawing.Point(185, 126)
        Me.chkYVWA.Name = "chkYVWA"
        Me.chkYVWA.Size = New System.Drawing.Size(111, 17)
        Me.chkYVWA.TabIndex = 174
        Me.chkYVWA.Text = "Yield Variance (%)"
        Me.chkYVWA.UseVisualStyleBackColor = True
        Me.chkYVWA.Visible = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label60.Location = New System.Drawing.Point(303, 81)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(29, 13)
        Me.Label60.TabIndex = 41
        Me.Label60.Text = "High"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label50.Location = New System.Drawing.Point(220, 81)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(52, 13)
        Me.Label50.TabIndex = 40
        Me.Label50.Text = "Expected"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label49.Location = New System.Drawing.Point(163, 81)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(27, 13)
        Me.Label49.TabIndex = 39
        Me.Label49.Text = "Low"
        '
        'txtTargetYieldHigh
        '
        Me.txtTargetYieldHigh.Enabled = False
        Me.txtTargetYieldHigh.Location = New System.Drawing.Point(284, 98)
        Me.txtTargetYieldHigh.Name = "txtTargetYieldHigh"
        Me.txtTargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYieldHigh.TabIndex = 172
        Me.txtTargetYieldHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTargetYieldLow
        '
        Me.txtTargetYieldLow.Enabled = False
        Me.txtTargetYieldLow.Location = New System.Drawing.Point(146, 98)
        Me.txtTargetYieldLow.Name = "txtTargetYieldLow"
        Me.txtTargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYieldLow.TabIndex = 168
        Me.txtTargetYieldLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label37.Location = New System.Drawing.Point(212, 48)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(87, 13)
        Me.Label37.TabIndex = 36
        Me.Label37.Text = "$ per tonne grain"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label38.Location = New System.Drawing.Point(9, 51)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(107, 13)
        Me.Label38.TabIndex = 35
        Me.Label38.Text = "Expected Grain Price"
        '
        'txtExpectedGrainPrice
        '
        Me.txtExpectedGrainPrice.Location = New System.Drawing.Point(146, 46)
        Me.txtExpectedGrainPrice.Name = "txtExpectedGrainPrice"
        Me.txtExpectedGrainPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedGrainPrice.TabIndex = 166
        Me.txtExpectedGrainPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label39.Location = New System.Drawing.Point(356, 103)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(27, 13)
        Me.Label39.TabIndex = 33
        Me.Label39.Text = "t/ha"
        '
        'cboCropType
        '
        Me.cboCropType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCropType.FormattingEnabled = True
        Me.cboCropType.Location = New System.Drawing.Point(146, 21)
        Me.cboCropType.Name = "cboCropType"
        Me.cboCropType.Size = New System.Drawing.Size(227, 21)
        Me.cboCropType.TabIndex = 164
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label40.Location = New System.Drawing.Point(10, 101)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(64, 13)
        Me.Label40.TabIndex = 31
        Me.Label40.Text = "Target Yield"
        '
        'txtTargetYield
        '
        Me.txtTargetYield.Enabled = False
        Me.txtTargetYield.Location = New System.Drawing.Point(215, 98)
        Me.txtTargetYield.Name = "txtTargetYield"
        Me.txtTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYield.TabIndex = 170
        Me.txtTargetYield.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label41.Location = New System.Drawing.Point(9, 27)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(56, 13)
        Me.Label41.TabIndex = 6
        Me.Label41.Text = "Crop Type"
        '
        'GroupBox13
        '
        Me.GroupBox13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox13.Controls.Add(Me.Label28)
        Me.GroupBox13.Controls.Add(Me.Label30)
        Me.GroupBox13.Controls.Add(Me.txtInterestPeriod)
        Me.GroupBox13.Controls.Add(Me.Label31)
        Me.GroupBox13.Controls.Add(Me.Label36)
        Me.GroupBox13.Controls.Add(Me.txtInterestRate)
        Me.GroupBox13.Controls.Add(Me.Label42)
        Me.GroupBox13.Controls.Add(Me.Label43)
        Me.GroupBox13.Controls.Add(Me.txtFutureK)
        Me.GroupBox13.Controls.Add(Me.Label44)
        Me.GroupBox13.Controls.Add(Me.Label45)
        Me.GroupBox13.Controls.Add(Me.txtFutureP)
        Me.GroupBox13.Controls.Add(Me.Label46)
        Me.GroupBox13.Controls.Add(Me.Label47)
        Me.GroupBox13.Controls.Add(Me.Label48)
        Me.GroupBox13.Controls.Add(Me.txtExpectedKPrice)
        Me.GroupBox13.Controls.Add(Me.txtExpectedPPrice)
        Me.GroupBox13.Controls.Add(Me.label_Depth)
        Me.GroupBox13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox13.Location = New System.Drawing.Point(74, 195)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(528, 195)
        Me.GroupBox13.TabIndex = 179
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Fertiliser Price"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label28.Location = New System.Drawing.Point(288, 61)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(41, 13)
        Me.Label28.TabIndex = 56
        Me.Label28.Text = "months"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label30.Location = New System.Drawing.Point(11, 61)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(75, 13)
        Me.Label30.TabIndex = 55
        Me.Label30.Text = "Interest Period"
        '
        'txtInterestPeriod
        '
        Me.txtInterestPeriod.Location = New System.Drawing.Point(221, 58)
        Me.txtInterestPeriod.Name = "txtInterestPeriod"
        Me.txtInterestPeriod.Size = New System.Drawing.Size(60, 20)
        Me.txtInterestPeriod.TabIndex = 182
        Me.txtInterestPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label31.Location = New System.Drawing.Point(287, 36)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(57, 13)
        Me.Label31.TabIndex = 53
        Me.Label31.Text = "per annum"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.Location = New System.Drawing.Point(11, 37)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(68, 13)
        Me.Label36.TabIndex = 52
        Me.Label36.Text = "Interest Rate"
        '
        'txtInterestRate
        '
        Me.txtInterestRate.Location = New System.Drawing.Point(221, 35)
        Me.txtInterestRate.Name = "txtInterestRate"
        Me.txtInterestRate.Size = New System.Drawing.Size(60, 20)
        Me.txtInterestRate.TabIndex = 180
        Me.txtInterestRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label42.Location = New System.Drawing.Point(287, 153)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(15, 13)
        Me.Label42.TabIndex = 50
        Me.Label42.Text = "%"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label43.Location = New System.Drawing.Point(10, 155)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(127, 13)
        Me.Label43.TabIndex = 49
        Me.Label43.Text = "Future (Residual) Value K"
        '
        'txtFutureK
        '
        Me.txtFutureK.Location = New System.Drawing.Point(221, 150)
        Me.txtFutureK.Name = "txtFutureK"
        Me.txtFutureK.Size = New System.Drawing.Size(60, 20)
        Me.txtFutureK.TabIndex = 190
        Me.txtFutureK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label44.Location = New System.Drawing.Point(287, 130)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(15, 13)
        Me.Label44.TabIndex = 47
        Me.Label44.Text = "%"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label45.Location = New System.Drawing.Point(10, 132)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(127, 13)
        Me.Label45.TabIndex = 46
        Me.Label45.Text = "Future (Residual) Value P"
        '
        'txtFutureP
        '
        Me.txtFutureP.Location = New System.Drawing.Point(221, 127)
        Me.txtFutureP.Name = "txtFutureP"
        Me.txtFutureP.Size = New System.Drawing.Size(60, 20)
        Me.txtFutureP.TabIndex = 188
        Me.txtFutureP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label46.Location = New System.Drawing.Point(287, 107)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(68, 13)
        Me.Label46.TabIndex = 44
        Me.Label46.Text = "$/kg nutrient"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label47.Location = New System.Drawing.Point(287, 86)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(68, 13)
        Me.Label47.TabIndex = 43
        Me.Label47.Text = "$/kg nutrient"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label48.Location = New System.Drawing.Point(10, 109)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(130, 13)
        Me.Label48.TabIndex = 31
        Me.Label48.Text = "Expected Potassium Price"
        '
        'txtExpectedKPrice
        '
        Me.txtExpectedKPrice.Location = New System.Drawing.Point(221, 104)
        Me.txtExpectedKPrice.Name = "txtExpectedKPrice"
        Me.txtExpectedKPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedKPrice.TabIndex = 186
        Me.txtExpectedKPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpectedPPrice
        '
        Me.txtExpectedPPrice.Location = New System.Drawing.Point(221, 81)
        Me.txtExpectedPPrice.Name = "txtExpectedPPrice"
        Me.txtExpectedPPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedPPrice.TabIndex = 184
        Me.txtExpectedPPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_Depth
        '
        Me.label_Depth.AutoSize = True
        Me.label_Depth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Depth.Location = New System.Drawing.Point(10, 85)
        Me.label_Depth.Name = "label_Depth"
        Me.label_Depth.Size = New System.Drawing.Size(138, 13)
        Me.label_Depth.TabIndex = 6
        Me.label_Depth.Text = "Expected Phosphorus Price"
        '
        'stWAGrain
        '
        Me.stWAGrain.AttachedControl = Me.SuperTabControlPanel6
        Me.stWAGrain.GlobalItem = False
        Me.stWAGrain.Name = "stWAGrain"
        Me.stWAGrain.Text = "WA PKS"
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.text_Location)
        Me.SuperTabControlPanel1.Controls.Add(Me.button_LocationSelect)
        Me.SuperTabControlPanel1.Controls.Add(Me.combo_LocationSoil)
        Me.SuperTabControlPanel1.Controls.Add(Me.label_SoilType)
        Me.SuperTabControlPanel1.Controls.Add(Me.label_Location)
        Me.SuperTabControlPanel1.Controls.Add(Me.GroupBox3)
        Me.SuperTabControlPanel1.Controls.Add(Me.GroupBox2)
        Me.SuperTabControlPanel1.Controls.Add(Me.date_GrainPlantingDate)
        Me.SuperTabControlPanel1.Controls.Add(Me.date_GrainHarvestDate)
        Me.SuperTabControlPanel1.Controls.Add(Me.Label_GrainHarvestDate)
        Me.SuperTabControlPanel1.Controls.Add(Me.Label_GrainPlantingDate)
        Me.SuperTabControlPanel1.Controls.Add(Me.button_GrainDefaults)
        Me.SuperTabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.Size = New System.Drawing.Size(619, 487)
        Me.SuperTabControlPanel1.TabIndex = 0
        Me.SuperTabControlPanel1.TabItem = Me.stGrain
        '
        'text_Location
        '
        Me.text_Location.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Location.Location = New System.Drawing.Point(84, 84)
        Me.text_Location.Name = "text_Location"
        Me.text_Location.ReadOnly = True
        Me.text_Location.Size = New System.Drawing.Size(452, 20)
        Me.text_Location.TabIndex = 46
        '
        'button_LocationSelect
        '
        Me.button_LocationSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LocationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LocationSelect.Location = New System.Drawing.Point(561, 82)
        Me.button_LocationSelect.Name = "button_LocationSelect"
        Me.button_LocationSelect.Size = New System.Drawing.Size(45, 23)
        Me.button_LocationSelect.TabIndex = 48
        Me.button_LocationSelect.Text = "..."
        '
        'combo_LocationSoil
        '
        Me.combo_LocationSoil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_LocationSoil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_LocationSoil.Location = New System.Drawing.Point(84, 109)
        Me.combo_LocationSoil.Name = "combo_LocationSoil"
        Me.combo_LocationSoil.Size = New System.Drawing.Size(452, 21)
        Me.combo_LocationSoil.TabIndex = 50
        '
        'label_SoilType
        '
        Me.label_SoilType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilType.Location = New System.Drawing.Point(17, 111)
        Me.label_SoilType.Name = "label_SoilType"
        Me.label_SoilType.Size = New System.Drawing.Size(50, 24)
        Me.label_SoilType.TabIndex = 40
        Me.label_SoilType.Text = "Soil Type"
        '
        'label_Location
        '
        Me.label_Location.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Location.Location = New System.Drawing.Point(17, 85)
        Me.label_Location.Name = "label_Location"
        Me.label_Location.Size = New System.Drawing.Size(52, 24)
        Me.label_Location.TabIndex = 39
        Me.label_Location.Text = "Location"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.combo_growthStage)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.chk_InCropN)
        Me.GroupBox3.Controls.Add(Me.text_UptakeEfficiency)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.text_HarvestIndex)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(304, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(316, 162)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "In-Crop N"
        '
        'combo_growthStage
        '
        Me.combo_growthStage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_growthStage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_growthStage.Enabled = False
        Me.combo_growthStage.Location = New System.Drawing.Point(121, 100)
        Me.combo_growthStage.Name = "combo_growthStage"
        Me.combo_growthStage.Size = New System.Drawing.Size(178, 21)
        Me.combo_growthStage.TabIndex = 44
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 106)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 13)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "Growth Stage"
        '
        'chk_InCropN
        '
        Me.chk_InCropN.AutoSize = True
        Me.chk_InCropN.Location = New System.Drawing.Point(9, 28)
        Me.chk_InCropN.Name = "chk_InCropN"
        Me.chk_InCropN.Size = New System.Drawing.Size(259, 17)
        Me.chk_InCropN.TabIndex = 38
        Me.chk_InCropN.Text = "Use Harvest Index and Uptake Efficiency below?"
        Me.chk_InCropN.UseVisualStyleBackColor = True
        '
        'text_UptakeEfficiency
        '
        Me.text_UptakeEfficiency.Enabled = False
        Me.text_UptakeEfficiency.Location = New System.Drawing.Point(121, 77)
        Me.text_UptakeEfficiency.Name = "text_UptakeEfficiency"
        Me.text_UptakeEfficiency.Size = New System.Drawing.Size(55, 20)
        Me.text_UptakeEfficiency.TabIndex = 42
        Me.text_UptakeEfficiency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(11, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Uptake Efficiency (%)"
        '
        'text_HarvestIndex
        '
        Me.text_HarvestIndex.Enabled = False
        Me.text_HarvestIndex.Location = New System.Drawing.Point(121, 54)
        Me.text_HarvestIndex.Name = "text_HarvestIndex"
        Me.text_HarvestIndex.Size = New System.Drawing.Size(55, 20)
        Me.text_HarvestIndex.TabIndex = 40
        Me.text_HarvestIndex.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(12, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 13)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Harvest Index (%)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.text_OverrideNTransferEfficiencyHigh)
        Me.GroupBox2.Controls.Add(Me.text_OverrideNTransferEfficiencyLow)
        Me.GroupBox2.Controls.Add(Me.label_OverrideNTransferEfficiency)
        Me.GroupBox2.Controls.Add(Me.text_OverrideNTransferEfficiency)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetOilHigh)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetOilLow)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetOil)
        Me.GroupBox2.Controls.Add(Me.lblTargetOil)
        Me.GroupBox2.Controls.Add(Me.text_YieldVariance)
        Me.GroupBox2.Controls.Add(Me.chkVariance)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetProteinHigh)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetYieldHigh)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetProteinLow)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetYieldLow)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetProtein)
        Me.GroupBox2.Controls.Add(Me.label_GrainTargetProtein)
        Me.GroupBox2.Controls.Add(Me.text_GrainTargetYield)
        Me.GroupBox2.Controls.Add(Me.label_GrainTargetYield)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(281, 162)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        '
        'text_OverrideNTransferEfficiencyHigh
        '
        Me.text_OverrideNTransferEfficiencyHigh.Enabled = False
        Me.text_OverrideNTransferEfficiencyHigh.Location = New System.Drawing.Point(210, 100)
        Me.text_OverrideNTransferEfficiencyHigh.Name = "text_OverrideNTransferEfficiencyHigh"
        Me.text_OverrideNTransferEfficiencyHigh.Size = New System.Drawing.Size(55, 20)
        Me.text_OverrideNTransferEfficiencyHigh.TabIndex = 97
        Me.text_OverrideNTransferEfficiencyHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_OverrideNTransferEfficiencyLow
        '
        Me.text_OverrideNTransferEfficiencyLow.Enabled = False
        Me.text_OverrideNTransferEfficiencyLow.Location = New System.Drawing.Point(92, 100)
        Me.text_OverrideNTransferEfficiencyLow.Name = "text_OverrideNTransferEfficiencyLow"
        Me.text_OverrideNTransferEfficiencyLow.Size = New System.Drawing.Size(55, 20)
        Me.text_OverrideNTransferEfficiencyLow.TabIndex = 95
        Me.text_OverrideNTransferEfficiencyLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_OverrideNTransferEfficiency
        '
        Me.label_OverrideNTransferEfficiency.AutoSize = True
        Me.label_OverrideNTransferEfficiency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_OverrideNTransferEfficiency.Location = New System.Drawing.Point(7, 104)
        Me.label_OverrideNTransferEfficiency.Name = "label_OverrideNTransferEfficiency"
        Me.label_OverrideNTransferEfficiency.Size = New System.Drawing.Size(40, 13)
        Me.label_OverrideNTransferEfficiency.TabIndex = 94
        Me.label_OverrideNTransferEfficiency.Text = "NTE %"
        '
        'text_OverrideNTransferEfficiency
        '
        Me.text_OverrideNTransferEfficiency.Location = New System.Drawing.Point(151, 100)
        Me.text_OverrideNTransferEfficiency.Name = "text_OverrideNTransferEfficiency"
        Me.text_OverrideNTransferEfficiency.Size = New System.Drawing.Size(55, 20)
        Me.text_OverrideNTransferEfficiency.TabIndex = 96
        Me.text_OverrideNTransferEfficiency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetOilHigh
        '
        Me.text_GrainTargetOilHigh.Location = New System.Drawing.Point(210, 54)
        Me.text_GrainTargetOilHigh.Name = "text_GrainTargetOilHigh"
        Me.text_GrainTargetOilHigh.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetOilHigh.TabIndex = 92
        Me.text_GrainTargetOilHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetOilLow
        '
        Me.text_GrainTargetOilLow.Location = New System.Drawing.Point(92, 54)
        Me.text_GrainTargetOilLow.Name = "text_GrainTargetOilLow"
        Me.text_GrainTargetOilLow.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetOilLow.TabIndex = 90
        Me.text_GrainTargetOilLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetOil
        '
        Me.text_GrainTargetOil.Location = New System.Drawing.Point(151, 54)
        Me.text_GrainTargetOil.Name = "text_GrainTargetOil"
        Me.text_GrainTargetOil.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetOil.TabIndex = 91
        Me.text_GrainTargetOil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTargetOil
        '
        Me.lblTargetOil.AutoSize = True
        Me.lblTargetOil.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTargetOil.Location = New System.Drawing.Point(7, 58)
        Me.lblTargetOil.Name = "lblTargetOil"
        Me.lblTargetOil.Size = New System.Drawing.Size(53, 13)
        Me.lblTargetOil.TabIndex = 93
        Me.lblTargetOil.Text = "Target Oil"
        '
        'text_YieldVariance
        '
        Me.text_YieldVariance.Enabled = False
        Me.text_YieldVariance.Location = New System.Drawing.Point(227, 126)
        Me.text_YieldVariance.Name = "text_YieldVariance"
        Me.text_YieldVariance.Size = New System.Drawing.Size(38, 20)
        Me.text_YieldVariance.TabIndex = 36
        '
        'chkVariance
        '
        Me.chkVariance.AutoSize = True
        Me.chkVariance.Location = New System.Drawing.Point(107, 129)
        Me.chkVariance.Name = "chkVariance"
        Me.chkVariance.Size = New System.Drawing.Size(111, 17)
        Me.chkVariance.TabIndex = 34
        Me.chkVariance.Text = "Yield Variance (%)"
        Me.chkVariance.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(226, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 13)
        Me.Label16.TabIndex = 89
        Me.Label16.Text = "High"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(154, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Expected"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(107, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "Low"
        '
        'text_GrainTargetProteinHigh
        '
        Me.text_GrainTargetProteinHigh.Location = New System.Drawing.Point(210, 77)
        Me.text_GrainTargetProteinHigh.Name = "text_GrainTargetProteinHigh"
        Me.text_GrainTargetProteinHigh.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetProteinHigh.TabIndex = 32
        Me.text_GrainTargetProteinHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetYieldHigh
        '
        Me.text_GrainTargetYieldHigh.Location = New System.Drawing.Point(210, 31)
        Me.text_GrainTargetYieldHigh.Name = "text_GrainTargetYieldHigh"
        Me.text_GrainTargetYieldHigh.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetYieldHigh.TabIndex = 26
        Me.text_GrainTargetYieldHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetProteinLow
        '
        Me.text_GrainTargetProteinLow.Location = New System.Drawing.Point(92, 77)
        Me.text_GrainTargetProteinLow.Name = "text_GrainTargetProteinLow"
        Me.text_GrainTargetProteinLow.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetProteinLow.TabIndex = 28
        Me.text_GrainTargetProteinLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetYieldLow
        '
        Me.text_GrainTargetYieldLow.Location = New System.Drawing.Point(92, 31)
        Me.text_GrainTargetYieldLow.Name = "text_GrainTargetYieldLow"
        Me.text_GrainTargetYieldLow.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetYieldLow.TabIndex = 22
        Me.text_GrainTargetYieldLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_GrainTargetProtein
        '
        Me.text_GrainTargetProtein.Location = New System.Drawing.Point(151, 77)
        Me.text_GrainTargetProtein.Name = "text_GrainTargetProtein"
        Me.text_GrainTargetProtein.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetProtein.TabIndex = 30
        Me.text_GrainTargetProtein.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_GrainTargetProtein
        '
        Me.label_GrainTargetProtein.AutoSize = True
        Me.label_GrainTargetProtein.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetProtein.Location = New System.Drawing.Point(7, 81)
        Me.label_GrainTargetProtein.Name = "label_GrainTargetProtein"
        Me.label_GrainTargetProtein.Size = New System.Drawing.Size(74, 13)
        Me.label_GrainTargetProtein.TabIndex = 81
        Me.label_GrainTargetProtein.Text = "Target Protein"
        '
        'text_GrainTargetYield
        '
        Me.text_GrainTargetYield.Location = New System.Drawing.Point(151, 31)
        Me.text_GrainTargetYield.Name = "text_GrainTargetYield"
        Me.text_GrainTargetYield.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetYield.TabIndex = 24
        Me.text_GrainTargetYield.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_GrainTargetYield
        '
        Me.label_GrainTargetYield.AutoSize = True
        Me.label_GrainTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetYield.Location = New System.Drawing.Point(7, 35)
        Me.label_GrainTargetYield.Name = "label_GrainTargetYield"
        Me.label_GrainTargetYield.Size = New System.Drawing.Size(64, 13)
        Me.label_GrainTargetYield.TabIndex = 79
        Me.label_GrainTargetYield.Text = "Target Yield"
        '
        'date_GrainPlantingDate
        '
        '
        '
        '
        Me.date_GrainPlantingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainPlantingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.ButtonClear.Visible = True
        Me.date_GrainPlantingDate.ButtonDropDown.Visible = True
        Me.date_GrainPlantingDate.Location = New System.Drawing.Point(91, 19)
        '
        '
        '
        Me.date_GrainPlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_GrainPlantingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_GrainPlantingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_GrainPlantingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_GrainPlantingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_GrainPlantingDate.Name = "date_GrainPlantingDate"
        Me.date_GrainPlantingDate.Size = New System.Drawing.Size(132, 20)
        Me.date_GrainPlantingDate.TabIndex = 16
        '
        'date_GrainHarvestDate
        '
        '
        '
        '
        Me.date_GrainHarvestDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainHarvestDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.ButtonClear.Visible = True
        Me.date_GrainHarvestDate.ButtonDropDown.Visible = True
        Me.date_GrainHarvestDate.Location = New System.Drawing.Point(91, 44)
        '
        '
        '
        Me.date_GrainHarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_GrainHarvestDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_GrainHarvestDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_GrainHarvestDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.TodayButtonVisible = True
        Me.date_GrainHarvestDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_GrainHarvestDate.Name = "date_GrainHarvestDate"
        Me.date_GrainHarvestDate.Size = New System.Drawing.Size(132, 20)
        Me.date_GrainHarvestDate.TabIndex = 18
        '
        'Label_GrainHarvestDate
        '
        Me.Label_GrainHarvestDate.AutoSize = True
        Me.Label_GrainHarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainHarvestDate.Location = New System.Drawing.Point(14, 44)
        Me.Label_GrainHarvestDate.Name = "Label_GrainHarvestDate"
        Me.Label_GrainHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_GrainHarvestDate.TabIndex = 18
        Me.Label_GrainHarvestDate.Text = "Harvest Date"
        '
        'Label_GrainPlantingDate
        '
        Me.Label_GrainPlantingDate.AutoSize = True
        Me.Label_GrainPlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainPlantingDate.Location = New System.Drawing.Point(14, 19)
        Me.Label_GrainPlantingDate.Name = "Label_GrainPlantingDate"
        Me.Label_GrainPlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_GrainPlantingDate.TabIndex = 16
        Me.Label_GrainPlantingDate.Text = "Planting Date"
        '
        'button_GrainDefaults
        '
        Me.button_GrainDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_GrainDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_GrainDefaults.Location = New System.Drawing.Point(531, 14)
        Me.button_GrainDefaults.Name = "button_GrainDefaults"
        Me.button_GrainDefaults.Size = New System.Drawing.Size(75, 23)
        Me.button_GrainDefaults.TabIndex = 20
        Me.button_GrainDefaults.Text = "Defaults"
        Me.button_GrainDefaults.Visible = False
        '
        'stGrain
        '
        Me.stGrain.AttachedControl = Me.SuperTabControlPanel1
        Me.stGrain.GlobalItem = False
        Me.stGrain.Name = "stGrain"
        Me.stGrain.Text = "Grain Details"
        '
        'SuperTabControlPanel7
        '
        Me.SuperTabControlPanel7.Controls.Add(Me.GroupBox15)
        Me.SuperTabControlPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel7.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel7.Name = "SuperTabControlPanel7"
        Me.SuperTabControlPanel7.Size = New System.Drawing.Size(625, 487)
        Me.SuperTabControlPanel7.TabIndex = 0
        Me.SuperTabControlPanel7.TabItem = Me.stWAPasture
        '
        'GroupBox15
        '
        Me.GroupBox15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox15.Controls.Add(Me.Label51)
        Me.GroupBox15.Controls.Add(Me.Label52)
        Me.GroupBox15.Controls.Add(Me.txtBuildUpPd)
        Me.GroupBox15.Controls.Add(Me.cboRainfall)
        Me.GroupBox15.Controls.Add(Me.cboPastureComposition)
        Me.GroupBox15.Controls.Add(Me.Label53)
        Me.GroupBox15.Controls.Add(Me.Label54)
        Me.GroupBox15.Controls.Add(Me.Label55)
        Me.GroupBox15.Controls.Add(Me.txtSoilBuildUpDepth)
        Me.GroupBox15.Controls.Add(Me.Label56)
        Me.GroupBox15.Controls.Add(Me.Label57)
        Me.GroupBox15.Controls.Add(Me.txtStockingRateTarget)
        Me.GroupBox15.Controls.Add(Me.cboSoilTexture)
        Me.GroupBox15.Controls.Add(Me.Label58)
        Me.GroupBox15.Controls.Add(Me.Label59)
        Me.GroupBox15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox15.Location = New System.Drawing.Point(56, 35)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(432, 183)
        Me.GroupBox15.TabIndex = 4
        Me.GroupBox15.TabStop = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label51.Location = New System.Drawing.Point(212, 144)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(32, 13)
        Me.Label51.TabIndex = 45
        Me.Label51.Text = "years"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label52.Location = New System.Drawing.Point(9, 145)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(108, 13)
        Me.Label52.TabIndex = 44
        Me.Label52.Text = "Build Up/Devt Period"
        '
        'txtBuildUpPd
        '
        Me.txtBuildUpPd.Location = New System.Drawing.Point(146, 140)
        Me.txtBuildUpPd.Name = "txtBuildUpPd"
        Me.txtBuildUpPd.Size = New System.Drawing.Size(60, 20)
        Me.txtBuildUpPd.TabIndex = 204
        Me.txtBuildUpPd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboRainfall
        '
        Me.cboRainfall.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRainfall.FormattingEnabled = True
        Me.cboRainfall.Location = New System.Drawing.Point(146, 66)
        Me.cboRainfall.Name = "cboRainfall"
        Me.cboRainfall.Size = New System.Drawing.Size(227, 21)
        Me.cboRainfall.TabIndex = 198
        '
        'cboPastureComposition
        '
        Me.cboPastureComposition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPastureComposition.FormattingEnabled = True
        Me.cboPastureComposition.Location = New System.Drawing.Point(146, 41)
        Me.cboPastureComposition.Name = "cboPastureComposition"
        Me.cboPastureComposition.Size = New System.Drawing.Size(227, 21)
        Me.cboPastureComposition.TabIndex = 196
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label53.Location = New System.Drawing.Point(9, 48)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(103, 13)
        Me.Label53.TabIndex = 40
        Me.Label53.Text = "Pasture Composition"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label54.Location = New System.Drawing.Point(212, 120)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(21, 13)
        Me.Label54.TabIndex = 39
        Me.Label54.Text = "cm"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label55.Location = New System.Drawing.Point(9, 121)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(133, 13)
        Me.Label55.TabIndex = 38
        Me.Label55.Text = "Target Soil Build Up Depth"
        '
        'txtSoilBuildUpDepth
        '
        Me.txtSoilBuildUpDepth.Location = New System.Drawing.Point(146, 116)
        Me.txtSoilBuildUpDepth.Name = "txtSoilBuildUpDepth"
        Me.txtSoilBuildUpDepth.Size = New System.Drawing.Size(60, 20)
        Me.txtSoilBuildUpDepth.TabIndex = 202
        Me.txtSoilBuildUpDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label56.Location = New System.Drawing.Point(212, 94)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(41, 13)
        Me.Label56.TabIndex = 36
        Me.Label56.Text = "dse/ha"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label57.Location = New System.Drawing.Point(9, 97)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(109, 13)
        Me.Label57.TabIndex = 35
        Me.Label57.Text = "Stocking Rate Target"
        '
        'txtStockingRateTarget
        '
        Me.txtStockingRateTarget.Location = New System.Drawing.Point(146, 92)
        Me.txtStockingRateTarget.Name = "txtStockingRateTarget"
        Me.txtStockingRateTarget.Size = New System.Drawing.Size(60, 20)
        Me.txtStockingRateTarget.TabIndex = 200
        Me.txtStockingRateTarget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboSoilTexture
        '
        Me.cboSoilTexture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSoilTexture.FormattingEnabled = True
        Me.cboSoilTexture.Location = New System.Drawing.Point(146, 16)
        Me.cboSoilTexture.Name = "cboSoilTexture"
        Me.cboSoilTexture.Size = New System.Drawing.Size(227, 21)
        Me.cboSoilTexture.TabIndex = 194
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label58.Location = New System.Drawing.Point(9, 73)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(70, 13)
        Me.Label58.TabIndex = 31
        Me.Label58.Text = "Rainfall Zone"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label59.Location = New System.Drawing.Point(9, 22)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(63, 13)
        Me.Label59.TabIndex = 6
        Me.Label59.Text = "Soil Texture"
        '
        'stWAPasture
        '
        Me.stWAPasture.AttachedControl = Me.SuperTabControlPanel7
        Me.stWAPasture.GlobalItem = False
        Me.stWAPasture.Name = "stWAPasture"
        Me.stWAPasture.Text = "WA Broadacre Pasture"
        '
        'btnXSaveAddNew
        '
        Me.btnXSaveAddNew.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSaveAddNew.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnXSaveAddNew.Image = My.Resources.Resources.save_icon
        Me.btnXSaveAddNew.Location = New System.Drawing.Point(18, 535)
        Me.btnXSaveAddNew.Name = "btnXSaveAddNew"
        Me.btnXSaveAddNew.Size = New System.Drawing.Size(157, 23)
        Me.btnXSaveAddNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXSaveAddNew.TabIndex = 48
        Me.btnXSaveAddNew.Text = "Save and Add New"
        Me.btnXSaveAddNew.ThemeAware = True
        Me.btnXSaveAddNew.Visible = False
        '
        'btnXCancel
        '
        Me.btnXCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnXCancel.Image = My.Resources.Resources.cancel_icon
        Me.btnXCancel.Location = New System.Drawing.Point(505, 537)
        Me.btnXCancel.Name = "btnXCancel"
        Me.btnXCancel.Size = New System.Drawing.Size(129, 23)
        Me.btnXCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXCancel.TabIndex = 252
        Me.btnXCancel.Text = "Cancel"
        Me.btnXCancel.ThemeAware = True
        '
        'cboPaddock
        '
        Me.cboPaddock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaddock.ItemHeight = 13
        Me.cboPaddock.Location = New System.Drawing.Point(15, 660)
        Me.cboPaddock.Name = "cboPaddock"
        Me.cboPaddock.Size = New System.Drawing.Size(466, 21)
        Me.cboPaddock.TabIndex = 52
        '
        'cboFarm
        '
        Me.cboFarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFarm.ItemHeight = 13
        Me.cboFarm.Location = New System.Drawing.Point(15, 631)
        Me.cboFarm.Name = "cboFarm"
        Me.cboFarm.Size = New System.Drawing.Size(466, 21)
        Me.cboFarm.TabIndex = 51
        '
        'cboTradingName
        '
        Me.cboTradingName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTradingName.ItemHeight = 13
        Me.cboTradingName.Location = New System.Drawing.Point(15, 602)
        Me.cboTradingName.Name = "cboTradingName"
        Me.cboTradingName.Size = New System.Drawing.Size(466, 21)
        Me.cboTradingName.TabIndex = 50
        Me.cboTradingName.Visible = False
        '
        'frmPurchaseOrderDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(665, 607)
        Me.Controls.Add(Me.cboPaddock)
        Me.Controls.Add(Me.cboFarm)
        Me.Controls.Add(Me.cboTradingName)
        Me.Controls.Add(Me.btnXCancel)
        Me.Controls.Add(Me.btnXSaveAddNew)
        Me.Controls.Add(Me.btnXSaveBarcode)
        Me.Controls.Add(Me.stSuperTab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchaseOrderDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchase Order Item Detail"
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stSuperTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stSuperTab.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.grpSoilDepth.ResumeLayout(False)
        Me.grpSoilDepth.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.grid_GPS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.SuperTabControlPanel3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grpN.ResumeLayout(False)
        Me.grpN.PerformLayout()
        CType(Me.date_CottonHarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_CottonPlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel5.ResumeLayout(False)
        Me.group_Manure.ResumeLayout(False)
        Me.group_Manure.PerformLayout()
        Me.group_PastPaddockCrop.ResumeLayout(False)
        Me.SuperTabControlPanel4.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.group_Overrides.ResumeLayout(False)
        Me.group_Overrides.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.group_Sample.ResumeLayout(False)
        Me.group_Sample.PerformLayout()
        Me.SuperTabControlPanel6.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.SuperTabControlPanel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.date_GrainPlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_GrainHarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel7.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
