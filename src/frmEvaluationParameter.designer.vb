Partial Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tab_Main = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.group_Evaluation = New System.Windows.Forms.GroupBox
        Me.text_Location = New System.Windows.Forms.TextBox
        Me.button_LocationSelect = New System.Windows.Forms.Button
        Me.combo_LocationSoil = New System.Windows.Forms.ComboBox
        Me.label_SoilType = New System.Windows.Forms.Label
        Me.label_Location = New System.Windows.Forms.Label
        Me.group_GrainSample = New System.Windows.Forms.GroupBox
        Me.text_YieldVariance = New System.Windows.Forms.TextBox
        Me.chkVariance = New System.Windows.Forms.CheckBox
        Me.combo_growthStage = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.chk_InCropN = New System.Windows.Forms.CheckBox
        Me.text_UptakeEfficiency = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.text_HarvestIndex = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.text_GrainTargetProteinHigh = New System.Windows.Forms.TextBox
        Me.text_GrainTargetYieldHigh = New System.Windows.Forms.TextBox
        Me.text_GrainTargetProteinLow = New System.Windows.Forms.TextBox
        Me.text_GrainTargetYieldLow = New System.Windows.Forms.TextBox
        Me.date_GrainPlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_GrainHarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_GrainHarvestDate = New System.Windows.Forms.Label
        Me.Label_GrainPlantingDate = New System.Windows.Forms.Label
        Me.button_GrainDefaults = New System.Windows.Forms.Button
        Me.text_GrainTargetProtein = New System.Windows.Forms.TextBox
        Me.label_GrainTargetProtein = New System.Windows.Forms.Label
        Me.text_GrainTargetYield = New System.Windows.Forms.TextBox
        Me.label_GrainTargetYield = New System.Windows.Forms.Label
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.date_GrainSampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_GrainSampleDate = New System.Windows.Forms.Label
        Me.TabItem_Grain = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel3 = New System.Windows.Forms.Panel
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
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.text_CottonTargetYieldHigh = New System.Windows.Forms.TextBox
        Me.text_CottonTargetYieldLow = New System.Windows.Forms.TextBox
        Me.text_cottonNAppliedPostplant = New System.Windows.Forms.TextBox
        Me.label_cottonNAppliedPostplant = New System.Windows.Forms.Label
        Me.text_cottonNAppliedPreplant = New System.Windows.Forms.TextBox
        Me.label_cottonNAppliedPreplant = New System.Windows.Forms.Label
        Me.text_CottonTargetYield = New System.Windows.Forms.TextBox
        Me.label_CottonTargetYield = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.text_Location1 = New System.Windows.Forms.TextBox
        Me.button_LocationSelect1 = New System.Windows.Forms.Button
        Me.combo_LocationSoil1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.group_CottonSample = New System.Windows.Forms.GroupBox
        Me.date_CottonPlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_CottonHarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_CottonHarvestDate = New System.Windows.Forms.Label
        Me.Label_CottonPlantingDate = New System.Windows.Forms.Label
        Me.button_CottonDefaults = New System.Windows.Forms.Button
        Me.date_CottonSampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_CottonSampleDate = New System.Windows.Forms.Label
        Me.combo_CottonCompactionFactor = New System.Windows.Forms.ComboBox
        Me.label_CottonCompactionFactor = New System.Windows.Forms.Label
        Me.label_CottonCropType = New System.Windows.Forms.Label
        Me.combo_CottonCropType = New System.Windows.Forms.ComboBox
        Me.TabItem_Cotton = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.cboFarm = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.button_DeselectPaddock = New System.Windows.Forms.Button
        Me.button_SelectPaddock = New System.Windows.Forms.Button
        Me.lbxSelectedPaddocks = New System.Windows.Forms.ListBox
        Me.lbxPaddocks = New System.Windows.Forms.ListBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Combo_MillByProductRate = New System.Windows.Forms.ComboBox
        Me.combo_millbyproduct = New System.Windows.Forms.ComboBox
        Me.lblAppRate = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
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
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Combo_DryMassRating = New System.Windows.Forms.ComboBox
        Me.lblDryMassRating = New System.Windows.Forms.Label
        Me.Combo_Harvested = New System.Windows.Forms.ComboBox
        Me.lblHarvested = New System.Windows.Forms.Label
        Me.Combo_LegumeCrop = New System.Windows.Forms.ComboBox
        Me.Combo_PlantType = New System.Windows.Forms.ComboBox
        Me.lblLegumeType = New System.Windows.Forms.Label
        Me.Combo_CropClass = New System.Windows.Forms.ComboBox
        Me.lblPlantType = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.group_Overrides = New System.Windows.Forms.GroupBox
        Me.label_NonTestedOrganicC = New System.Windows.Forms.Label
        Me.text_NonTestedNitricK = New System.Windows.Forms.TextBox
        Me.group_Sample = New System.Windows.Forms.GroupBox
        Me.Text_ADYP = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.text_ABY = New System.Windows.Forms.TextBox
        Me.text_DYP = New System.Windows.Forms.TextBox
        Me.combo_District = New System.Windows.Forms.ComboBox
        Me.Label_HarvestDate = New System.Windows.Forms.Label
        Me.Label_DYP = New System.Windows.Forms.Label
        Me.Label_District = New System.Windows.Forms.Label
        Me.tabItem_Sugar = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.group_Manure = New System.Windows.Forms.GroupBox
        Me.text_PUm4ManureRate = New System.Windows.Forms.TextBox
        Me.text_PUm3ManureRate = New System.Windows.Forms.TextBox
        Me.text_PUm2ManureRate = New System.Windows.Forms.TextBox
        Me.text_PUm1ManureRate = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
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
        Me.TabItem_Model = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.error_detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tooltipCotton = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.tab_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Main.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.group_Evaluation.SuspendLayout()
        Me.group_GrainSample.SuspendLayout()
        CType(Me.date_GrainPlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_GrainHarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_GrainSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpN.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.group_CottonSample.SuspendLayout()
        CType(Me.date_CottonPlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_CottonHarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_CottonSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.group_Overrides.SuspendLayout()
        Me.group_Sample.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.group_Manure.SuspendLayout()
        Me.group_PastPaddockCrop.SuspendLayout()
        CType(Me.error_detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'tab_Main
        Me.tab_Main.CanReorderTabs = False
        Me.tab_Main.Controls.Add(Me.TabControlPanel4)
        Me.tab_Main.Controls.Add(Me.TabControlPanel3)
        Me.tab_Main.Controls.Add(Me.TabControlPanel2)
        Me.tab_Main.Controls.Add(Me.TabControlPanel6)
        Me.tab_Main.Dock = System.Windows.Forms.DockStyle.Left
        Me.tab_Main.Location = New System.Drawing.Point(0, 0)
        Me.tab_Main.Name = "tab_Main"
        Me.tab_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab_Main.SelectedTabIndex = 0
        Me.tab_Main.Size = New System.Drawing.Size(669, 511)
        Me.tab_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.tab_Main.TabIndex = 8
        Me.tab_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tab_Main.Tabs.Add(Me.TabItem_Grain)
        Me.tab_Main.Tabs.Add(Me.TabItem_Cotton)
        Me.tab_Main.Tabs.Add(Me.TabItem_Model)
        Me.tab_Main.Tabs.Add(Me.tabItem_Sugar)
        Me.tab_Main.Text = "Paddock history details"
        'TabControlPanel2
        Me.TabControlPanel2.Controls.Add(Me.Panel2)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(669, 486)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem_Grain
        'Panel2
        Me.Panel2.Controls.Add(Me.group_Evaluation)
        Me.Panel2.Controls.Add(Me.group_GrainSample)
        Me.Panel2.Controls.Add(Me.date_GrainSampleDate)
        Me.Panel2.Controls.Add(Me.Label_GrainSampleDate)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(667, 484)
        Me.Panel2.TabIndex = 0
        'group_Evaluation
        Me.group_Evaluation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Evaluation.Controls.Add(Me.text_Location)
        Me.group_Evaluation.Controls.Add(Me.button_LocationSelect)
        Me.group_Evaluation.Controls.Add(Me.combo_LocationSoil)
        Me.group_Evaluation.Controls.Add(Me.label_SoilType)
        Me.group_Evaluation.Controls.Add(Me.label_Location)
        Me.group_Evaluation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Evaluation.Location = New System.Drawing.Point(4, 193)
        Me.group_Evaluation.Name = "group_Evaluation"
        Me.group_Evaluation.Size = New System.Drawing.Size(653, 72)
        Me.group_Evaluation.TabIndex = 20
        Me.group_Evaluation.TabStop = False
        Me.group_Evaluation.Text = "Evaluation Parameters"
        'text_Location
        Me.text_Location.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Location.Location = New System.Drawing.Point(96, 20)
        Me.text_Location.Name = "text_Location"
        Me.text_Location.ReadOnly = True
        Me.text_Location.Size = New System.Drawing.Size(469, 20)
        Me.text_Location.TabIndex = 16
        'button_LocationSelect
        Me.button_LocationSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LocationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LocationSelect.Location = New System.Drawing.Point(569, 18)
        Me.button_LocationSelect.Name = "button_LocationSelect"
        Me.button_LocationSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_LocationSelect.TabIndex = 17
        Me.button_LocationSelect.Text = "Select"
        'combo_LocationSoil
        Me.combo_LocationSoil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_LocationSoil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_LocationSoil.Location = New System.Drawing.Point(96, 42)
        Me.combo_LocationSoil.Name = "combo_LocationSoil"
        Me.combo_LocationSoil.Size = New System.Drawing.Size(469, 21)
        Me.combo_LocationSoil.TabIndex = 18
        'label_SoilType
        Me.label_SoilType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilType.Location = New System.Drawing.Point(8, 44)
        Me.label_SoilType.Name = "label_SoilType"
        Me.label_SoilType.Size = New System.Drawing.Size(88, 24)
        Me.label_SoilType.TabIndex = 5
        Me.label_SoilType.Text = "Soil Type"
        'label_Location
        Me.label_Location.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Location.Location = New System.Drawing.Point(8, 20)
        Me.label_Location.Name = "label_Location"
        Me.label_Location.Size = New System.Drawing.Size(88, 24)
        Me.label_Location.TabIndex = 3
        Me.label_Location.Text = "Location"
        'group_GrainSample
        Me.group_GrainSample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_GrainSample.Controls.Add(Me.text_YieldVariance)
        Me.group_GrainSample.Controls.Add(Me.chkVariance)
        Me.group_GrainSample.Controls.Add(Me.combo_growthStage)
        Me.group_GrainSample.Controls.Add(Me.Label18)
        Me.group_GrainSample.Controls.Add(Me.chk_InCropN)
        Me.group_GrainSample.Controls.Add(Me.text_UptakeEfficiency)
        Me.group_GrainSample.Controls.Add(Me.Label13)
        Me.group_GrainSample.Controls.Add(Me.text_HarvestIndex)
        Me.group_GrainSample.Controls.Add(Me.Label12)
        Me.group_GrainSample.Controls.Add(Me.Label16)
        Me.group_GrainSample.Controls.Add(Me.Label15)
        Me.group_GrainSample.Controls.Add(Me.Label14)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetProteinHigh)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetYieldHigh)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetProteinLow)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetYieldLow)
        Me.group_GrainSample.Controls.Add(Me.date_GrainPlantingDate)
        Me.group_GrainSample.Controls.Add(Me.date_GrainHarvestDate)
        Me.group_GrainSample.Controls.Add(Me.Label_GrainHarvestDate)
        Me.group_GrainSample.Controls.Add(Me.Label_GrainPlantingDate)
        Me.group_GrainSample.Controls.Add(Me.button_GrainDefaults)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetProtein)
        Me.group_GrainSample.Controls.Add(Me.label_GrainTargetProtein)
        Me.group_GrainSample.Controls.Add(Me.text_GrainTargetYield)
        Me.group_GrainSample.Controls.Add(Me.label_GrainTargetYield)
        Me.group_GrainSample.Controls.Add(Me.ShapeContainer1)
        Me.group_GrainSample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_GrainSample.Location = New System.Drawing.Point(4, 4)
        Me.group_GrainSample.Name = "group_GrainSample"
        Me.group_GrainSample.Size = New System.Drawing.Size(649, 185)
        Me.group_GrainSample.TabIndex = 4
        Me.group_GrainSample.TabStop = False
        Me.group_GrainSample.Text = "Sample Details"
        'text_YieldVariance
        Me.text_YieldVariance.Enabled = False
        Me.text_YieldVariance.Location = New System.Drawing.Point(232, 139)
        Me.text_YieldVariance.Name = "text_YieldVariance"
        Me.text_YieldVariance.Size = New System.Drawing.Size(38, 20)
        Me.text_YieldVariance.TabIndex = 36
        'chkVariance
        Me.chkVariance.AutoSize = True
        Me.chkVariance.Location = New System.Drawing.Point(111, 142)
        Me.chkVariance.Name = "chkVariance"
        Me.chkVariance.Size = New System.Drawing.Size(111, 17)
        Me.chkVariance.TabIndex = 35
        Me.chkVariance.Text = "Yield Variance (%)"
        Me.chkVariance.UseVisualStyleBackColor = True
        'combo_growthStage
        Me.combo_growthStage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_growthStage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_growthStage.Enabled = False
        Me.combo_growthStage.Location = New System.Drawing.Point(411, 138)
        Me.combo_growthStage.Name = "combo_growthStage"
        Me.combo_growthStage.Size = New System.Drawing.Size(152, 21)
        Me.combo_growthStage.TabIndex = 29
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(302, 142)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 13)
        Me.Label18.TabIndex = 28
        Me.Label18.Text = "Growth Stage"
        'chk_InCropN
        Me.chk_InCropN.AutoSize = True
        Me.chk_InCropN.Location = New System.Drawing.Point(305, 68)
        Me.chk_InCropN.Name = "chk_InCropN"
        Me.chk_InCropN.Size = New System.Drawing.Size(322, 17)
        Me.chk_InCropN.TabIndex = 27
        Me.chk_InCropN.Text = "In-Crop N ? (Use Harvest Index and Uptake Efficiency below?)"
        Me.chk_InCropN.UseVisualStyleBackColor = True
        'text_UptakeEfficiency
        Me.text_UptakeEfficiency.Enabled = False
        Me.text_UptakeEfficiency.Location = New System.Drawing.Point(411, 113)
        Me.text_UptakeEfficiency.Name = "text_UptakeEfficiency"
        Me.text_UptakeEfficiency.Size = New System.Drawing.Size(55, 20)
        Me.text_UptakeEfficiency.TabIndex = 26
        Me.text_UptakeEfficiency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(302, 117)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Uptake Efficiency (%)"
        'text_HarvestIndex
        Me.text_HarvestIndex.Enabled = False
        Me.text_HarvestIndex.Location = New System.Drawing.Point(411, 88)
        Me.text_HarvestIndex.Name = "text_HarvestIndex"
        Me.text_HarvestIndex.Size = New System.Drawing.Size(55, 20)
        Me.text_HarvestIndex.TabIndex = 24
        Me.text_HarvestIndex.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(302, 90)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Harvest Index (%)"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(230, 72)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 13)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "High"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(158, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Expected"
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(111, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(27, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Low"
        'text_GrainTargetProteinHigh
        Me.text_GrainTargetProteinHigh.Location = New System.Drawing.Point(215, 113)
        Me.text_GrainTargetProteinHigh.Name = "text_GrainTargetProteinHigh"
        Me.text_GrainTargetProteinHigh.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetProteinHigh.TabIndex = 19
        Me.text_GrainTargetProteinHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'text_GrainTargetYieldHigh
        Me.text_GrainTargetYieldHigh.Location = New System.Drawing.Point(215, 88)
        Me.text_GrainTargetYieldHigh.Name = "text_GrainTargetYieldHigh"
        Me.text_GrainTargetYieldHigh.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetYieldHigh.TabIndex = 18
        Me.text_GrainTargetYieldHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'text_GrainTargetProteinLow
        Me.text_GrainTargetProteinLow.Location = New System.Drawing.Point(96, 113)
        Me.text_GrainTargetProteinLow.Name = "text_GrainTargetProteinLow"
        Me.text_GrainTargetProteinLow.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetProteinLow.TabIndex = 17
        Me.text_GrainTargetProteinLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'text_GrainTargetYieldLow
        Me.text_GrainTargetYieldLow.Location = New System.Drawing.Point(96, 88)
        Me.text_GrainTargetYieldLow.Name = "text_GrainTargetYieldLow"
        Me.text_GrainTargetYieldLow.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetYieldLow.TabIndex = 16
        Me.text_GrainTargetYieldLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'date_GrainPlantingDate
        Me.date_GrainPlantingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainPlantingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.ButtonClear.Visible = True
        Me.date_GrainPlantingDate.ButtonDropDown.Visible = True
        Me.date_GrainPlantingDate.Location = New System.Drawing.Point(87, 16)
        Me.date_GrainPlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.ClearButtonVisible = True
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_GrainPlantingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_GrainPlantingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_GrainPlantingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_GrainPlantingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_GrainPlantingDate.Name = "date_GrainPlantingDate"
        Me.date_GrainPlantingDate.Size = New System.Drawing.Size(132, 20)
        Me.date_GrainPlantingDate.TabIndex = 3
        'date_GrainHarvestDate
        Me.date_GrainHarvestDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainHarvestDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.ButtonClear.Visible = True
        Me.date_GrainHarvestDate.ButtonDropDown.Visible = True
        Me.date_GrainHarvestDate.Location = New System.Drawing.Point(321, 16)
        Me.date_GrainHarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.ClearButtonVisible = True
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_GrainHarvestDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_GrainHarvestDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_GrainHarvestDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.TodayButtonVisible = True
        Me.date_GrainHarvestDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_GrainHarvestDate.Name = "date_GrainHarvestDate"
        Me.date_GrainHarvestDate.Size = New System.Drawing.Size(132, 20)
        Me.date_GrainHarvestDate.TabIndex = 5
        'Label_GrainHarvestDate
        Me.Label_GrainHarvestDate.AutoSize = True
        Me.Label_GrainHarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainHarvestDate.Location = New System.Drawing.Point(233, 20)
        Me.Label_GrainHarvestDate.Name = "Label_GrainHarvestDate"
        Me.Label_GrainHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_GrainHarvestDate.TabIndex = 4
        Me.Label_GrainHarvestDate.Text = "Harvest Date"
        'Label_GrainPlantingDate
        Me.Label_GrainPlantingDate.AutoSize = True
        Me.Label_GrainPlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainPlantingDate.Location = New System.Drawing.Point(7, 20)
        Me.Label_GrainPlantingDate.Name = "Label_GrainPlantingDate"
        Me.Label_GrainPlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_GrainPlantingDate.TabIndex = 2
        Me.Label_GrainPlantingDate.Text = "Planting Date"
        'button_GrainDefaults
        Me.button_GrainDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_GrainDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_GrainDefaults.Location = New System.Drawing.Point(569, 15)
        Me.button_GrainDefaults.Name = "button_GrainDefaults"
        Me.button_GrainDefaults.Size = New System.Drawing.Size(75, 23)
        Me.button_GrainDefaults.TabIndex = 15
        Me.button_GrainDefaults.Text = "Defaults"
        'text_GrainTargetProtein
        Me.text_GrainTargetProtein.Location = New System.Drawing.Point(156, 113)
        Me.text_GrainTargetProtein.Name = "text_GrainTargetProtein"
        Me.text_GrainTargetProtein.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetProtein.TabIndex = 14
        Me.text_GrainTargetProtein.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'label_GrainTargetProtein
        Me.label_GrainTargetProtein.AutoSize = True
        Me.label_GrainTargetProtein.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetProtein.Location = New System.Drawing.Point(15, 116)
        Me.label_GrainTargetProtein.Name = "label_GrainTargetProtein"
        Me.label_GrainTargetProtein.Size = New System.Drawing.Size(74, 13)
        Me.label_GrainTargetProtein.TabIndex = 13
        Me.label_GrainTargetProtein.Text = "Target Protein"
        'text_GrainTargetYield
        Me.text_GrainTargetYield.Location = New System.Drawing.Point(156, 88)
        Me.text_GrainTargetYield.Name = "text_GrainTargetYield"
        Me.text_GrainTargetYield.Size = New System.Drawing.Size(55, 20)
        Me.text_GrainTargetYield.TabIndex = 12
        Me.text_GrainTargetYield.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'label_GrainTargetYield
        Me.label_GrainTargetYield.AutoSize = True
        Me.label_GrainTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetYield.Location = New System.Drawing.Point(15, 92)
        Me.label_GrainTargetYield.Name = "label_GrainTargetYield"
        Me.label_GrainTargetYield.Size = New System.Drawing.Size(64, 13)
        Me.label_GrainTargetYield.TabIndex = 11
        Me.label_GrainTargetYield.Text = "Target Yield"
        'ShapeContainer1
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(643, 166)
        Me.ShapeContainer1.TabIndex = 37
        Me.ShapeContainer1.TabStop = False
        'RectangleShape2
        Me.RectangleShape2.Location = New System.Drawing.Point(291, 47)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(338, 109)
        'RectangleShape1
        Me.RectangleShape1.Location = New System.Drawing.Point(8, 47)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(269, 109)
        'date_GrainSampleDate
        Me.date_GrainSampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainSampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.ButtonClear.Visible = True
        Me.date_GrainSampleDate.ButtonDropDown.Visible = True
        Me.date_GrainSampleDate.Location = New System.Drawing.Point(100, 287)
        Me.date_GrainSampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.MonthCalendar.ClearButtonVisible = True
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_GrainSampleDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_GrainSampleDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_GrainSampleDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_GrainSampleDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_GrainSampleDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.MonthCalendar.TodayButtonVisible = True
        Me.date_GrainSampleDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_GrainSampleDate.Name = "date_GrainSampleDate"
        Me.date_GrainSampleDate.Size = New System.Drawing.Size(132, 20)
        Me.date_GrainSampleDate.TabIndex = 1
        Me.date_GrainSampleDate.Visible = False
        'Label_GrainSampleDate
        Me.Label_GrainSampleDate.AutoSize = True
        Me.Label_GrainSampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainSampleDate.Location = New System.Drawing.Point(12, 291)
        Me.Label_GrainSampleDate.Name = "Label_GrainSampleDate"
        Me.Label_GrainSampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_GrainSampleDate.TabIndex = 0
        Me.Label_GrainSampleDate.Text = "Sample Date"
        Me.Label_GrainSampleDate.Visible = False
        'TabItem_Grain
        Me.TabItem_Grain.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Grain.Name = "TabItem_Grain"
        Me.TabItem_Grain.Text = "Grain sample details"
        'TabControlPanel3
        Me.TabControlPanel3.Controls.Add(Me.Panel3)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(669, 486)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.TabItem_Cotton
        'Panel3
        Me.Panel3.Controls.Add(Me.GroupBox6)
        Me.Panel3.Controls.Add(Me.GroupBox5)
        Me.Panel3.Controls.Add(Me.grpN)
        Me.Panel3.Controls.Add(Me.GroupBox4)
        Me.Panel3.Controls.Add(Me.group_CottonSample)
        Me.Panel3.Controls.Add(Me.date_CottonSampleDate)
        Me.Panel3.Controls.Add(Me.Label_CottonSampleDate)
        Me.Panel3.Controls.Add(Me.combo_CottonCompactionFactor)
        Me.Panel3.Controls.Add(Me.label_CottonCompactionFactor)
        Me.Panel3.Controls.Add(Me.label_CottonCropType)
        Me.Panel3.Controls.Add(Me.combo_CottonCropType)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(667, 484)
        Me.Panel3.TabIndex = 1
        'GroupBox6
        Me.GroupBox6.Controls.Add(Me.text_BuildUpPeriod_K)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Location = New System.Drawing.Point(356, 240)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(213, 64)
        Me.GroupBox6.TabIndex = 85
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "K Parameters"
        'text_BuildUpPeriod_K
        Me.text_BuildUpPeriod_K.Location = New System.Drawing.Point(124, 19)
        Me.text_BuildUpPeriod_K.Name = "text_BuildUpPeriod_K"
        Me.text_BuildUpPeriod_K.Size = New System.Drawing.Size(60, 20)
        Me.text_BuildUpPeriod_K.TabIndex = 85
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Location = New System.Drawing.Point(15, 22)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(102, 13)
        Me.Label27.TabIndex = 83
        Me.Label27.Text = "Build Up Period (yrs)"
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.text_BuildUpPeriod_P)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Location = New System.Drawing.Point(355, 164)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(213, 64)
        Me.GroupBox5.TabIndex = 23
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "P Parameters"
        'text_BuildUpPeriod_P
        Me.text_BuildUpPeriod_P.Location = New System.Drawing.Point(124, 19)
        Me.text_BuildUpPeriod_P.Name = "text_BuildUpPeriod_P"
        Me.text_BuildUpPeriod_P.Size = New System.Drawing.Size(60, 20)
        Me.text_BuildUpPeriod_P.TabIndex = 84
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(15, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(102, 13)
        Me.Label26.TabIndex = 83
        Me.Label26.Text = "Build Up Period (yrs)"
        'grpN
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
        Me.grpN.Controls.Add(Me.Label6)
        Me.grpN.Controls.Add(Me.Label4)
        Me.grpN.Controls.Add(Me.Label1)
        Me.grpN.Controls.Add(Me.text_CottonTargetYieldHigh)
        Me.grpN.Controls.Add(Me.text_CottonTargetYieldLow)
        Me.grpN.Controls.Add(Me.text_cottonNAppliedPostplant)
        Me.grpN.Controls.Add(Me.label_cottonNAppliedPostplant)
        Me.grpN.Controls.Add(Me.text_cottonNAppliedPreplant)
        Me.grpN.Controls.Add(Me.label_cottonNAppliedPreplant)
        Me.grpN.Controls.Add(Me.text_CottonTargetYield)
        Me.grpN.Controls.Add(Me.label_CottonTargetYield)
        Me.grpN.Location = New System.Drawing.Point(3, 159)
        Me.grpN.Name = "grpN"
        Me.grpN.Size = New System.Drawing.Size(340, 290)
        Me.grpN.TabIndex = 22
        Me.grpN.TabStop = False
        Me.grpN.Text = "N Parameters"
        'text_VarianceCotton
        Me.text_VarianceCotton.Enabled = False
        Me.text_VarianceCotton.Location = New System.Drawing.Point(284, 55)
        Me.text_VarianceCotton.Name = "text_VarianceCotton"
        Me.text_VarianceCotton.Size = New System.Drawing.Size(38, 20)
        Me.text_VarianceCotton.TabIndex = 85
        'chkVarianceCotton
        Me.chkVarianceCotton.AutoSize = True
        Me.chkVarianceCotton.Location = New System.Drawing.Point(163, 58)
        Me.chkVarianceCotton.Name = "chkVarianceCotton"
        Me.chkVarianceCotton.Size = New System.Drawing.Size(111, 17)
        Me.chkVarianceCotton.TabIndex = 84
        Me.chkVarianceCotton.Text = "Yield Variance (%)"
        Me.chkVarianceCotton.UseVisualStyleBackColor = True
        'lblRegions
        Me.lblRegions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegions.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblRegions.Location = New System.Drawing.Point(11, 255)
        Me.lblRegions.Name = "lblRegions"
        Me.lblRegions.Size = New System.Drawing.Size(311, 17)
        Me.lblRegions.TabIndex = 83
        Me.lblRegions.TextAlign = System.Drawing.ContentAlignment.TopRight
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label24.Location = New System.Drawing.Point(11, 208)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 81
        Me.Label24.Text = "Soil Structure Factor"
        'combo_SoilStructureFactor
        Me.combo_SoilStructureFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_SoilStructureFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilStructureFactor.Location = New System.Drawing.Point(120, 203)
        Me.combo_SoilStructureFactor.Name = "combo_SoilStructureFactor"
        Me.combo_SoilStructureFactor.Size = New System.Drawing.Size(202, 21)
        Me.combo_SoilStructureFactor.TabIndex = 81
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(13, 181)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 13)
        Me.Label25.TabIndex = 79
        Me.Label25.Text = "Soil Type Factor"
        'combo_SoilTypeFactor
        Me.combo_SoilTypeFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_SoilTypeFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilTypeFactor.Location = New System.Drawing.Point(120, 176)
        Me.combo_SoilTypeFactor.Name = "combo_SoilTypeFactor"
        Me.combo_SoilTypeFactor.Size = New System.Drawing.Size(202, 21)
        Me.combo_SoilTypeFactor.TabIndex = 80
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.Location = New System.Drawing.Point(13, 154)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(106, 13)
        Me.Label21.TabIndex = 77
        Me.Label21.Text = "Previous Crop Factor"
        'combo_PreviousCropFactor
        Me.combo_PreviousCropFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PreviousCropFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PreviousCropFactor.Location = New System.Drawing.Point(120, 149)
        Me.combo_PreviousCropFactor.Name = "combo_PreviousCropFactor"
        Me.combo_PreviousCropFactor.Size = New System.Drawing.Size(202, 21)
        Me.combo_PreviousCropFactor.TabIndex = 78
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.Location = New System.Drawing.Point(13, 127)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(85, 13)
        Me.Label22.TabIndex = 75
        Me.Label22.Text = "Production Type"
        'combo_ProductionType
        Me.combo_ProductionType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_ProductionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_ProductionType.Location = New System.Drawing.Point(120, 123)
        Me.combo_ProductionType.Name = "combo_ProductionType"
        Me.combo_ProductionType.Size = New System.Drawing.Size(202, 21)
        Me.combo_ProductionType.TabIndex = 76
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.Location = New System.Drawing.Point(11, 235)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(78, 13)
        Me.Label23.TabIndex = 73
        Me.Label23.Text = "Region Climate"
        'combo_RegionClimate
        Me.combo_RegionClimate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_RegionClimate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_RegionClimate.Location = New System.Drawing.Point(120, 231)
        Me.combo_RegionClimate.Name = "combo_RegionClimate"
        Me.combo_RegionClimate.Size = New System.Drawing.Size(202, 21)
        Me.combo_RegionClimate.TabIndex = 82
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(277, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 72
        Me.Label6.Text = "High"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(200, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Expected"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(144, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "Low"
        'text_CottonTargetYieldHigh
        Me.text_CottonTargetYieldHigh.Location = New System.Drawing.Point(262, 32)
        Me.text_CottonTargetYieldHigh.Name = "text_CottonTargetYieldHigh"
        Me.text_CottonTargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYieldHigh.TabIndex = 70
        'text_CottonTargetYieldLow
        Me.text_CottonTargetYieldLow.Location = New System.Drawing.Point(129, 32)
        Me.text_CottonTargetYieldLow.Name = "text_CottonTargetYieldLow"
        Me.text_CottonTargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYieldLow.TabIndex = 67
        'text_cottonNAppliedPostplant
        Me.text_cottonNAppliedPostplant.Location = New System.Drawing.Point(262, 84)
        Me.text_cottonNAppliedPostplant.Name = "text_cottonNAppliedPostplant"
        Me.text_cottonNAppliedPostplant.ReadOnly = True
        Me.text_cottonNAppliedPostplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPostplant.TabIndex = 66
        Me.text_cottonNAppliedPostplant.TabStop = False
        'label_cottonNAppliedPostplant
        Me.label_cottonNAppliedPostplant.AutoSize = True
        Me.label_cottonNAppliedPostplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPostplant.Location = New System.Drawing.Point(201, 88)
        Me.label_cottonNAppliedPostplant.Name = "label_cottonNAppliedPostplant"
        Me.label_cottonNAppliedPostplant.Size = New System.Drawing.Size(50, 13)
        Me.label_cottonNAppliedPostplant.TabIndex = 65
        Me.label_cottonNAppliedPostplant.Text = "Post N %"
        'text_cottonNAppliedPreplant
        Me.text_cottonNAppliedPreplant.Location = New System.Drawing.Point(129, 84)
        Me.text_cottonNAppliedPreplant.Name = "text_cottonNAppliedPreplant"
        Me.text_cottonNAppliedPreplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPreplant.TabIndex = 64
        'label_cottonNAppliedPreplant
        Me.label_cottonNAppliedPreplant.AutoSize = True
        Me.label_cottonNAppliedPreplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPreplant.Location = New System.Drawing.Point(13, 88)
        Me.label_cottonNAppliedPreplant.Name = "label_cottonNAppliedPreplant"
        Me.label_cottonNAppliedPreplant.Size = New System.Drawing.Size(106, 13)
        Me.label_cottonNAppliedPreplant.TabIndex = 63
        Me.label_cottonNAppliedPreplant.Text = "% N Applied Preplant"
        'text_CottonTargetYield
        Me.text_CottonTargetYield.Location = New System.Drawing.Point(195, 32)
        Me.text_CottonTargetYield.Name = "text_CottonTargetYield"
        Me.text_CottonTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYield.TabIndex = 68
        'label_CottonTargetYield
        Me.label_CottonTargetYield.AutoSize = True
        Me.label_CottonTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonTargetYield.Location = New System.Drawing.Point(13, 36)
        Me.label_CottonTargetYield.Name = "label_CottonTargetYield"
        Me.label_CottonTargetYield.Size = New System.Drawing.Size(96, 13)
        Me.label_CottonTargetYield.TabIndex = 62
        Me.label_CottonTargetYield.Text = "Target Yield (b/ha)"
        'GroupBox4
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.text_Location1)
        Me.GroupBox4.Controls.Add(Me.button_LocationSelect1)
        Me.GroupBox4.Controls.Add(Me.combo_LocationSoil1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(3, 79)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(653, 72)
        Me.GroupBox4.TabIndex = 21
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Evaluation Parameters"
        'text_Location1
        Me.text_Location1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Location1.Location = New System.Drawing.Point(96, 20)
        Me.text_Location1.Name = "text_Location1"
        Me.text_Location1.ReadOnly = True
        Me.text_Location1.Size = New System.Drawing.Size(469, 20)
        Me.text_Location1.TabIndex = 16
        'button_LocationSelect1
        Me.button_LocationSelect1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LocationSelect1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LocationSelect1.Location = New System.Drawing.Point(569, 18)
        Me.button_LocationSelect1.Name = "button_LocationSelect1"
        Me.button_LocationSelect1.Size = New System.Drawing.Size(75, 23)
        Me.button_LocationSelect1.TabIndex = 17
        Me.button_LocationSelect1.Text = "Select"
        'combo_LocationSoil1
        Me.combo_LocationSoil1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_LocationSoil1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_LocationSoil1.Location = New System.Drawing.Point(96, 42)
        Me.combo_LocationSoil1.Name = "combo_LocationSoil1"
        Me.combo_LocationSoil1.Size = New System.Drawing.Size(469, 21)
        Me.combo_LocationSoil1.TabIndex = 18
        'Label2
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 24)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Soil Type"
        'Label3
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 24)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Location"
        'group_CottonSample
        Me.group_CottonSample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_CottonSample.Controls.Add(Me.date_CottonPlantingDate)
        Me.group_CottonSample.Controls.Add(Me.date_CottonHarvestDate)
        Me.group_CottonSample.Controls.Add(Me.Label_CottonHarvestDate)
        Me.group_CottonSample.Controls.Add(Me.Label_CottonPlantingDate)
        Me.group_CottonSample.Controls.Add(Me.button_CottonDefaults)
        Me.group_CottonSample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_CottonSample.Location = New System.Drawing.Point(4, 4)
        Me.group_CottonSample.Name = "group_CottonSample"
        Me.group_CottonSample.Size = New System.Drawing.Size(649, 68)
        Me.group_CottonSample.TabIndex = 1
        Me.group_CottonSample.TabStop = False
        Me.group_CottonSample.Text = "Sample Details"
        'date_CottonPlantingDate
        Me.date_CottonPlantingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonPlantingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.ButtonClear.Visible = True
        Me.date_CottonPlantingDate.ButtonDropDown.Visible = True
        Me.date_CottonPlantingDate.Location = New System.Drawing.Point(84, 25)
        Me.date_CottonPlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.ClearButtonVisible = True
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_CottonPlantingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_CottonPlantingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_CottonPlantingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_CottonPlantingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_CottonPlantingDate.Name = "date_CottonPlantingDate"
        Me.date_CottonPlantingDate.Size = New System.Drawing.Size(132, 20)
        Me.date_CottonPlantingDate.TabIndex = 3
        'date_CottonHarvestDate
        Me.date_CottonHarvestDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonHarvestDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.ButtonClear.Visible = True
        Me.date_CottonHarvestDate.ButtonDropDown.Visible = True
        Me.date_CottonHarvestDate.Location = New System.Drawing.Point(355, 25)
        Me.date_CottonHarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.ClearButtonVisible = True
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_CottonHarvestDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_CottonHarvestDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_CottonHarvestDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.TodayButtonVisible = True
        Me.date_CottonHarvestDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_CottonHarvestDate.Name = "date_CottonHarvestDate"
        Me.date_CottonHarvestDate.Size = New System.Drawing.Size(132, 20)
        Me.date_CottonHarvestDate.TabIndex = 5
        'Label_CottonHarvestDate
        Me.Label_CottonHarvestDate.AutoSize = True
        Me.Label_CottonHarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonHarvestDate.Location = New System.Drawing.Point(239, 29)
        Me.Label_CottonHarvestDate.Name = "Label_CottonHarvestDate"
        Me.Label_CottonHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_CottonHarvestDate.TabIndex = 4
        Me.Label_CottonHarvestDate.Text = "Harvest Date"
        'Label_CottonPlantingDate
        Me.Label_CottonPlantingDate.AutoSize = True
        Me.Label_CottonPlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonPlantingDate.Location = New System.Drawing.Point(7, 29)
        Me.Label_CottonPlantingDate.Name = "Label_CottonPlantingDate"
        Me.Label_CottonPlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_CottonPlantingDate.TabIndex = 2
        Me.Label_CottonPlantingDate.Text = "Planting Date"
        'button_CottonDefaults
        Me.button_CottonDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_CottonDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_CottonDefaults.Location = New System.Drawing.Point(568, 13)
        Me.button_CottonDefaults.Name = "button_CottonDefaults"
        Me.button_CottonDefaults.Size = New System.Drawing.Size(75, 23)
        Me.button_CottonDefaults.TabIndex = 23
        Me.button_CottonDefaults.Text = "Defaults"
        'date_CottonSampleDate
        Me.date_CottonSampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonSampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.ButtonClear.Visible = True
        Me.date_CottonSampleDate.ButtonDropDown.Visible = True
        Me.date_CottonSampleDate.Location = New System.Drawing.Point(128, 399)
        Me.date_CottonSampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.MonthCalendar.ClearButtonVisible = True
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_CottonSampleDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_CottonSampleDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_CottonSampleDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_CottonSampleDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_CottonSampleDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.MonthCalendar.TodayButtonVisible = True
        Me.date_CottonSampleDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_CottonSampleDate.Name = "date_CottonSampleDate"
        Me.date_CottonSampleDate.Size = New System.Drawing.Size(132, 20)
        Me.date_CottonSampleDate.TabIndex = 1
        Me.date_CottonSampleDate.Visible = False
        'Label_CottonSampleDate
        Me.Label_CottonSampleDate.AutoSize = True
        Me.Label_CottonSampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonSampleDate.Location = New System.Drawing.Point(12, 403)
        Me.Label_CottonSampleDate.Name = "Label_CottonSampleDate"
        Me.Label_CottonSampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_CottonSampleDate.TabIndex = 0
        Me.Label_CottonSampleDate.Text = "Sample Date"
        Me.Label_CottonSampleDate.Visible = False
        'combo_CottonCompactionFactor
        Me.combo_CottonCompactionFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_CottonCompactionFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_CottonCompactionFactor.Location = New System.Drawing.Point(128, 425)
        Me.combo_CottonCompactionFactor.Name = "combo_CottonCompactionFactor"
        Me.combo_CottonCompactionFactor.Size = New System.Drawing.Size(269, 21)
        Me.combo_CottonCompactionFactor.TabIndex = 18
        Me.combo_CottonCompactionFactor.Visible = False
        'label_CottonCompactionFactor
        Me.label_CottonCompactionFactor.AutoSize = True
        Me.label_CottonCompactionFactor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonCompactionFactor.Location = New System.Drawing.Point(12, 429)
        Me.label_CottonCompactionFactor.Name = "label_CottonCompactionFactor"
        Me.label_CottonCompactionFactor.Size = New System.Drawing.Size(84, 13)
        Me.label_CottonCompactionFactor.TabIndex = 17
        Me.label_CottonCompactionFactor.Text = "Est. Compaction"
        Me.label_CottonCompactionFactor.Visible = False
        'label_CottonCropType
        Me.label_CottonCropType.AutoSize = True
        Me.label_CottonCropType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonCropType.Location = New System.Drawing.Point(12, 453)
        Me.label_CottonCropType.Name = "label_CottonCropType"
        Me.label_CottonCropType.Size = New System.Drawing.Size(56, 13)
        Me.label_CottonCropType.TabIndex = 19
        Me.label_CottonCropType.Text = "Crop Type"
        Me.label_CottonCropType.Visible = False
        'combo_CottonCropType
        Me.combo_CottonCropType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_CottonCropType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_CottonCropType.Location = New System.Drawing.Point(128, 449)
        Me.combo_CottonCropType.Name = "combo_CottonCropType"
        Me.combo_CottonCropType.Size = New System.Drawing.Size(269, 21)
        Me.combo_CottonCropType.TabIndex = 20
        Me.combo_CottonCropType.Visible = False
        'TabItem_Cotton
        Me.TabItem_Cotton.AttachedControl = Me.TabControlPanel3
        Me.TabItem_Cotton.Name = "TabItem_Cotton"
        Me.TabItem_Cotton.Text = "Cotton sample details"
        'TabControlPanel6
        Me.TabControlPanel6.Controls.Add(Me.Panel6)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(669, 486)
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = 90
        Me.TabControlPanel6.TabIndex = 6
        Me.TabControlPanel6.TabItem = Me.tabItem_Sugar
        'Panel6
        Me.Panel6.Controls.Add(Me.cboFarm)
        Me.Panel6.Controls.Add(Me.Label20)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.button_DeselectPaddock)
        Me.Panel6.Controls.Add(Me.button_SelectPaddock)
        Me.Panel6.Controls.Add(Me.lbxSelectedPaddocks)
        Me.Panel6.Controls.Add(Me.lbxPaddocks)
        Me.Panel6.Controls.Add(Me.GroupBox3)
        Me.Panel6.Controls.Add(Me.GroupBox2)
        Me.Panel6.Controls.Add(Me.GroupBox1)
        Me.Panel6.Controls.Add(Me.group_Overrides)
        Me.Panel6.Controls.Add(Me.group_Sample)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(667, 484)
        Me.Panel6.TabIndex = 3
        'cboFarm
        Me.cboFarm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFarm.Location = New System.Drawing.Point(108, 334)
        Me.cboFarm.Name = "cboFarm"
        Me.cboFarm.Size = New System.Drawing.Size(141, 21)
        Me.cboFarm.TabIndex = 23
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(13, 339)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(89, 13)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "Select From Farm"
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(13, 317)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(129, 13)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Associated Paddocks"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 364)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Paddocks List"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(346, 364)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(245, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Generate Recommendation to Selected Paddocks"
        'button_DeselectPaddock
        Me.button_DeselectPaddock.Location = New System.Drawing.Point(286, 413)
        Me.button_DeselectPaddock.Name = "button_DeselectPaddock"
        Me.button_DeselectPaddock.Size = New System.Drawing.Size(34, 23)
        Me.button_DeselectPaddock.TabIndex = 18
        Me.button_DeselectPaddock.Text = "<"
        Me.button_DeselectPaddock.UseVisualStyleBackColor = True
        'button_SelectPaddock
        Me.button_SelectPaddock.Location = New System.Drawing.Point(286, 390)
        Me.button_SelectPaddock.Name = "button_SelectPaddock"
        Me.button_SelectPaddock.Size = New System.Drawing.Size(34, 23)
        Me.button_SelectPaddock.TabIndex = 17
        Me.button_SelectPaddock.Text = ">"
        Me.button_SelectPaddock.UseVisualStyleBackColor = True
        'lbxSelectedPaddocks
        Me.lbxSelectedPaddocks.FormattingEnabled = True
        Me.lbxSelectedPaddocks.Location = New System.Drawing.Point(348, 381)
        Me.lbxSelectedPaddocks.Name = "lbxSelectedPaddocks"
        Me.lbxSelectedPaddocks.Size = New System.Drawing.Size(242, 69)
        Me.lbxSelectedPaddocks.TabIndex = 16
        'lbxPaddocks
        Me.lbxPaddocks.FormattingEnabled = True
        Me.lbxPaddocks.Location = New System.Drawing.Point(14, 380)
        Me.lbxPaddocks.Name = "lbxPaddocks"
        Me.lbxPaddocks.Size = New System.Drawing.Size(242, 69)
        Me.lbxPaddocks.TabIndex = 15
        'GroupBox3
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Combo_MillByProductRate)
        Me.GroupBox3.Controls.Add(Me.combo_millbyproduct)
        Me.GroupBox3.Controls.Add(Me.lblAppRate)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(12, 251)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(643, 53)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Mill By-Product Details"
        'Combo_MillByProductRate
        Me.Combo_MillByProductRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_MillByProductRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_MillByProductRate.Location = New System.Drawing.Point(334, 16)
        Me.Combo_MillByProductRate.Name = "Combo_MillByProductRate"
        Me.Combo_MillByProductRate.Size = New System.Drawing.Size(100, 21)
        Me.Combo_MillByProductRate.TabIndex = 17
        'combo_millbyproduct
        Me.combo_millbyproduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_millbyproduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_millbyproduct.Location = New System.Drawing.Point(96, 16)
        Me.combo_millbyproduct.Name = "combo_millbyproduct"
        Me.combo_millbyproduct.Size = New System.Drawing.Size(141, 21)
        Me.combo_millbyproduct.TabIndex = 16
        'lblAppRate
        Me.lblAppRate.AutoSize = True
        Me.lblAppRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAppRate.Location = New System.Drawing.Point(243, 19)
        Me.lblAppRate.Name = "lblAppRate"
        Me.lblAppRate.Size = New System.Drawing.Size(85, 13)
        Me.lblAppRate.TabIndex = 2
        Me.lblAppRate.Text = "Application Rate"
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(8, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Product Type"
        'GroupBox2
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.text_KEstimate)
        Me.GroupBox2.Controls.Add(Me.lblKEstimate)
        Me.GroupBox2.Controls.Add(Me.text_SEstimate)
        Me.GroupBox2.Controls.Add(Me.lblSEstimate)
        Me.GroupBox2.Controls.Add(Me.text_NEstimate)
        Me.GroupBox2.Controls.Add(Me.lblNEstimate)
        Me.GroupBox2.Controls.Add(Me.Text_KConcentration)
        Me.GroupBox2.Controls.Add(Me.lblKConcentration)
        Me.GroupBox2.Controls.Add(Me.Text_SConcentration)
        Me.GroupBox2.Controls.Add(Me.lblSConcentration)
        Me.GroupBox2.Controls.Add(Me.Text_NConcentration)
        Me.GroupBox2.Controls.Add(Me.lblNConcentration)
        Me.GroupBox2.Controls.Add(Me.text_IrrigationVolume)
        Me.GroupBox2.Controls.Add(Me.Combo_Irrigation)
        Me.GroupBox2.Controls.Add(Me.lblVolume)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(273, 94)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(382, 148)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Irrigation Details"
        'text_KEstimate
        Me.text_KEstimate.Enabled = False
        Me.text_KEstimate.Location = New System.Drawing.Point(305, 112)
        Me.text_KEstimate.Name = "text_KEstimate"
        Me.text_KEstimate.Size = New System.Drawing.Size(55, 20)
        Me.text_KEstimate.TabIndex = 33
        'lblKEstimate
        Me.lblKEstimate.AutoSize = True
        Me.lblKEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblKEstimate.Location = New System.Drawing.Point(204, 116)
        Me.lblKEstimate.Name = "lblKEstimate"
        Me.lblKEstimate.Size = New System.Drawing.Size(95, 13)
        Me.lblKEstimate.TabIndex = 32
        Me.lblKEstimate.Text = "K Estimate (kg/ha)"
        'text_SEstimate
        Me.text_SEstimate.Enabled = False
        Me.text_SEstimate.Location = New System.Drawing.Point(305, 89)
        Me.text_SEstimate.Name = "text_SEstimate"
        Me.text_SEstimate.Size = New System.Drawing.Size(55, 20)
        Me.text_SEstimate.TabIndex = 31
        'lblSEstimate
        Me.lblSEstimate.AutoSize = True
        Me.lblSEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblSEstimate.Location = New System.Drawing.Point(204, 93)
        Me.lblSEstimate.Name = "lblSEstimate"
        Me.lblSEstimate.Size = New System.Drawing.Size(95, 13)
        Me.lblSEstimate.TabIndex = 30
        Me.lblSEstimate.Text = "S Estimate (kg/ha)"
        'text_NEstimate
        Me.text_NEstimate.Enabled = False
        Me.text_NEstimate.Location = New System.Drawing.Point(305, 66)
        Me.text_NEstimate.Name = "text_NEstimate"
        Me.text_NEstimate.Size = New System.Drawing.Size(55, 20)
        Me.text_NEstimate.TabIndex = 29
        'lblNEstimate
        Me.lblNEstimate.AutoSize = True
        Me.lblNEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblNEstimate.Location = New System.Drawing.Point(204, 70)
        Me.lblNEstimate.Name = "lblNEstimate"
        Me.lblNEstimate.Size = New System.Drawing.Size(96, 13)
        Me.lblNEstimate.TabIndex = 28
        Me.lblNEstimate.Text = "N Estimate (kg/ha)"
        'Text_KConcentration
        Me.Text_KConcentration.Enabled = False
        Me.Text_KConcentration.Location = New System.Drawing.Point(127, 112)
        Me.Text_KConcentration.Name = "Text_KConcentration"
        Me.Text_KConcentration.Size = New System.Drawing.Size(57, 20)
        Me.Text_KConcentration.TabIndex = 27
        'lblKConcentration
        Me.lblKConcentration.AutoSize = True
        Me.lblKConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblKConcentration.Location = New System.Drawing.Point(8, 116)
        Me.lblKConcentration.Name = "lblKConcentration"
        Me.lblKConcentration.Size = New System.Drawing.Size(117, 13)
        Me.lblKConcentration.TabIndex = 26
        Me.lblKConcentration.Text = "K Concentration (mg/L)"
        'Text_SConcentration
        Me.Text_SConcentration.Enabled = False
        Me.Text_SConcentration.Location = New System.Drawing.Point(127, 89)
        Me.Text_SConcentration.Name = "Text_SConcentration"
        Me.Text_SConcentration.Size = New System.Drawing.Size(57, 20)
        Me.Text_SConcentration.TabIndex = 25
        'lblSConcentration
        Me.lblSConcentration.AutoSize = True
        Me.lblSConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblSConcentration.Location = New System.Drawing.Point(8, 93)
        Me.lblSConcentration.Name = "lblSConcentration"
        Me.lblSConcentration.Size = New System.Drawing.Size(117, 13)
        Me.lblSConcentration.TabIndex = 24
        Me.lblSConcentration.Text = "S Concentration (mg/L)"
        'Text_NConcentration
        Me.Text_NConcentration.Enabled = False
        Me.Text_NConcentration.Location = New System.Drawing.Point(127, 66)
        Me.Text_NConcentration.Name = "Text_NConcentration"
        Me.Text_NConcentration.Size = New System.Drawing.Size(57, 20)
        Me.Text_NConcentration.TabIndex = 23
        'lblNConcentration
        Me.lblNConcentration.AutoSize = True
        Me.lblNConcentration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNConcentration.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblNConcentration.Location = New System.Drawing.Point(8, 70)
        Me.lblNConcentration.Name = "lblNConcentration"
        Me.lblNConcentration.Size = New System.Drawing.Size(118, 13)
        Me.lblNConcentration.TabIndex = 22
        Me.lblNConcentration.Text = "N Concentration (mg/L)"
        'text_IrrigationVolume
        Me.text_IrrigationVolume.Enabled = False
        Me.text_IrrigationVolume.Location = New System.Drawing.Point(127, 40)
        Me.text_IrrigationVolume.Name = "text_IrrigationVolume"
        Me.text_IrrigationVolume.Size = New System.Drawing.Size(57, 20)
        Me.text_IrrigationVolume.TabIndex = 21
        'Combo_Irrigation
        Me.Combo_Irrigation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_Irrigation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Irrigation.Location = New System.Drawing.Point(127, 16)
        Me.Combo_Irrigation.Name = "Combo_Irrigation"
        Me.Combo_Irrigation.Size = New System.Drawing.Size(46, 21)
        Me.Combo_Irrigation.TabIndex = 16
        'lblVolume
        Me.lblVolume.AutoSize = True
        Me.lblVolume.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVolume.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblVolume.Location = New System.Drawing.Point(8, 44)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(120, 13)
        Me.lblVolume.TabIndex = 4
        Me.lblVolume.Text = "Volume (ML/ha/annum)"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(8, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Irrigation"
        'GroupBox1
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Combo_DryMassRating)
        Me.GroupBox1.Controls.Add(Me.lblDryMassRating)
        Me.GroupBox1.Controls.Add(Me.Combo_Harvested)
        Me.GroupBox1.Controls.Add(Me.lblHarvested)
        Me.GroupBox1.Controls.Add(Me.Combo_LegumeCrop)
        Me.GroupBox1.Controls.Add(Me.Combo_PlantType)
        Me.GroupBox1.Controls.Add(Me.lblLegumeType)
        Me.GroupBox1.Controls.Add(Me.Combo_CropClass)
        Me.GroupBox1.Controls.Add(Me.lblPlantType)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(14, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(246, 148)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Crop Details"
        'Combo_DryMassRating
        Me.Combo_DryMassRating.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_DryMassRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_DryMassRating.Enabled = False
        Me.Combo_DryMassRating.Location = New System.Drawing.Point(96, 108)
        Me.Combo_DryMassRating.Name = "Combo_DryMassRating"
        Me.Combo_DryMassRating.Size = New System.Drawing.Size(139, 21)
        Me.Combo_DryMassRating.TabIndex = 26
        'lblDryMassRating
        Me.lblDryMassRating.AutoSize = True
        Me.lblDryMassRating.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDryMassRating.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblDryMassRating.Location = New System.Drawing.Point(8, 111)
        Me.lblDryMassRating.Name = "lblDryMassRating"
        Me.lblDryMassRating.Size = New System.Drawing.Size(85, 13)
        Me.lblDryMassRating.TabIndex = 25
        Me.lblDryMassRating.Text = "Dry Mass Rating"
        'Combo_Harvested
        Me.Combo_Harvested.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_Harvested.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Harvested.Enabled = False
        Me.Combo_Harvested.Location = New System.Drawing.Point(96, 85)
        Me.Combo_Harvested.Name = "Combo_Harvested"
        Me.Combo_Harvested.Size = New System.Drawing.Size(139, 21)
        Me.Combo_Harvested.TabIndex = 24
        'lblHarvested
        Me.lblHarvested.AutoSize = True
        Me.lblHarvested.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHarvested.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblHarvested.Location = New System.Drawing.Point(8, 88)
        Me.lblHarvested.Name = "lblHarvested"
        Me.lblHarvested.Size = New System.Drawing.Size(56, 13)
        Me.lblHarvested.TabIndex = 23
        Me.lblHarvested.Text = "Harvested"
        'Combo_LegumeCrop
        Me.Combo_LegumeCrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_LegumeCrop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_LegumeCrop.Enabled = False
        Me.Combo_LegumeCrop.Location = New System.Drawing.Point(96, 62)
        Me.Combo_LegumeCrop.Name = "Combo_LegumeCrop"
        Me.Combo_LegumeCrop.Size = New System.Drawing.Size(139, 21)
        Me.Combo_LegumeCrop.TabIndex = 22
        'Combo_PlantType
        Me.Combo_PlantType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_PlantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_PlantType.Location = New System.Drawing.Point(96, 39)
        Me.Combo_PlantType.Name = "Combo_PlantType"
        Me.Combo_PlantType.Size = New System.Drawing.Size(139, 21)
        Me.Combo_PlantType.TabIndex = 21
        'lblLegumeType
        Me.lblLegumeType.AutoSize = True
        Me.lblLegumeType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLegumeType.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblLegumeType.Location = New System.Drawing.Point(8, 65)
        Me.lblLegumeType.Name = "lblLegumeType"
        Me.lblLegumeType.Size = New System.Drawing.Size(70, 13)
        Me.lblLegumeType.TabIndex = 19
        Me.lblLegumeType.Text = "Legume Crop"
        'Combo_CropClass
        Me.Combo_CropClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_CropClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_CropClass.Location = New System.Drawing.Point(96, 16)
        Me.Combo_CropClass.Name = "Combo_CropClass"
        Me.Combo_CropClass.Size = New System.Drawing.Size(139, 21)
        Me.Combo_CropClass.TabIndex = 16
        'lblPlantType
        Me.lblPlantType.AutoSize = True
        Me.lblPlantType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPlantType.Location = New System.Drawing.Point(8, 44)
        Me.lblPlantType.Name = "lblPlantType"
        Me.lblPlantType.Size = New System.Drawing.Size(58, 13)
        Me.lblPlantType.TabIndex = 4
        Me.lblPlantType.Text = "Plant Type"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(8, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Crop Class"
        'group_Overrides
        Me.group_Overrides.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Overrides.Controls.Add(Me.label_NonTestedOrganicC)
        Me.group_Overrides.Controls.Add(Me.text_NonTestedNitricK)
        Me.group_Overrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Overrides.Location = New System.Drawing.Point(474, 11)
        Me.group_Overrides.Name = "group_Overrides"
        Me.group_Overrides.Size = New System.Drawing.Size(181, 74)
        Me.group_Overrides.TabIndex = 11
        Me.group_Overrides.TabStop = False
        Me.group_Overrides.Text = "Overrides"
        'label_NonTestedOrganicC
        Me.label_NonTestedOrganicC.AutoSize = True
        Me.label_NonTestedOrganicC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_NonTestedOrganicC.Location = New System.Drawing.Point(4, 19)
        Me.label_NonTestedOrganicC.Name = "label_NonTestedOrganicC"
        Me.label_NonTestedOrganicC.Size = New System.Drawing.Size(97, 13)
        Me.label_NonTestedOrganicC.TabIndex = 2
        Me.label_NonTestedOrganicC.Text = "NonTested Nitric K"
        'text_NonTestedNitricK
        Me.text_NonTestedNitricK.Location = New System.Drawing.Point(107, 16)
        Me.text_NonTestedNitricK.Name = "text_NonTestedNitricK"
        Me.text_NonTestedNitricK.Size = New System.Drawing.Size(50, 20)
        Me.text_NonTestedNitricK.TabIndex = 3
        'group_Sample
        Me.group_Sample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Sample.Controls.Add(Me.Text_ADYP)
        Me.group_Sample.Controls.Add(Me.Label7)
        Me.group_Sample.Controls.Add(Me.text_ABY)
        Me.group_Sample.Controls.Add(Me.text_DYP)
        Me.group_Sample.Controls.Add(Me.combo_District)
        Me.group_Sample.Controls.Add(Me.Label_HarvestDate)
        Me.group_Sample.Controls.Add(Me.Label_DYP)
        Me.group_Sample.Controls.Add(Me.Label_District)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(14, 11)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(457, 74)
        Me.group_Sample.TabIndex = 10
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "District Details"
        'Text_ADYP
        Me.Text_ADYP.Location = New System.Drawing.Point(360, 41)
        Me.Text_ADYP.Name = "Text_ADYP"
        Me.Text_ADYP.Size = New System.Drawing.Size(60, 20)
        Me.Text_ADYP.TabIndex = 20
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(241, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Adjusted Yield Potential"
        'text_ABY
        Me.text_ABY.Location = New System.Drawing.Point(96, 41)
        Me.text_ABY.Name = "text_ABY"
        Me.text_ABY.Size = New System.Drawing.Size(60, 20)
        Me.text_ABY.TabIndex = 18
        'text_DYP
        Me.text_DYP.Location = New System.Drawing.Point(360, 16)
        Me.text_DYP.Name = "text_DYP"
        Me.text_DYP.Size = New System.Drawing.Size(60, 20)
        Me.text_DYP.TabIndex = 17
        'combo_District
        Me.combo_District.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_District.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_District.Location = New System.Drawing.Point(96, 16)
        Me.combo_District.Name = "combo_District"
        Me.combo_District.Size = New System.Drawing.Size(158, 21)
        Me.combo_District.TabIndex = 16
        'Label_HarvestDate
        Me.Label_HarvestDate.AutoSize = True
        Me.Label_HarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_HarvestDate.Location = New System.Drawing.Point(8, 44)
        Me.Label_HarvestDate.Name = "Label_HarvestDate"
        Me.Label_HarvestDate.Size = New System.Drawing.Size(82, 13)
        Me.Label_HarvestDate.TabIndex = 4
        Me.Label_HarvestDate.Text = "Avg Block Yield"
        'Label_DYP
        Me.Label_DYP.AutoSize = True
        Me.Label_DYP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_DYP.Location = New System.Drawing.Point(256, 19)
        Me.Label_DYP.Name = "Label_DYP"
        Me.Label_DYP.Size = New System.Drawing.Size(103, 13)
        Me.Label_DYP.TabIndex = 2
        Me.Label_DYP.Text = "Yield Potential (t/ha)"
        'Label_District
        Me.Label_District.AutoSize = True
        Me.Label_District.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_District.Location = New System.Drawing.Point(8, 19)
        Me.Label_District.Name = "Label_District"
        Me.Label_District.Size = New System.Drawing.Size(39, 13)
        Me.Label_District.TabIndex = 0
        Me.Label_District.Text = "District"
        'tabItem_Sugar
        Me.tabItem_Sugar.AttachedControl = Me.TabControlPanel6
        Me.tabItem_Sugar.Name = "tabItem_Sugar"
        Me.tabItem_Sugar.Text = "Sugar Details"
        'TabControlPanel4
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(669, 486)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.Style.GradientAngle = 90
        Me.TabControlPanel4.TabIndex = 4
        Me.TabControlPanel4.TabItem = Me.TabItem_Model
        'Panel4
        Me.Panel4.Controls.Add(Me.group_Manure)
        Me.Panel4.Controls.Add(Me.group_PastPaddockCrop)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(667, 484)
        Me.Panel4.TabIndex = 2
        'group_Manure
        Me.group_Manure.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Manure.Controls.Add(Me.text_PUm4ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm3ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm2ManureRate)
        Me.group_Manure.Controls.Add(Me.text_PUm1ManureRate)
        Me.group_Manure.Controls.Add(Me.Label5)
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
        Me.group_Manure.Location = New System.Drawing.Point(4, 108)
        Me.group_Manure.Name = "group_Manure"
        Me.group_Manure.Size = New System.Drawing.Size(649, 140)
        Me.group_Manure.TabIndex = 11
        Me.group_Manure.TabStop = False
        Me.group_Manure.Text = "Manure History"
        'text_PUm4ManureRate
        Me.text_PUm4ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm4ManureRate.Location = New System.Drawing.Point(573, 108)
        Me.text_PUm4ManureRate.Name = "text_PUm4ManureRate"
        Me.text_PUm4ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm4ManureRate.TabIndex = 18
        'text_PUm3ManureRate
        Me.text_PUm3ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm3ManureRate.Location = New System.Drawing.Point(573, 83)
        Me.text_PUm3ManureRate.Name = "text_PUm3ManureRate"
        Me.text_PUm3ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm3ManureRate.TabIndex = 14
        'text_PUm2ManureRate
        Me.text_PUm2ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm2ManureRate.Location = New System.Drawing.Point(573, 59)
        Me.text_PUm2ManureRate.Name = "text_PUm2ManureRate"
        Me.text_PUm2ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm2ManureRate.TabIndex = 10
        'text_PUm1ManureRate
        Me.text_PUm1ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm1ManureRate.Location = New System.Drawing.Point(573, 35)
        Me.text_PUm1ManureRate.Name = "text_PUm1ManureRate"
        Me.text_PUm1ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm1ManureRate.TabIndex = 6
        'Label5
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(573, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Rate (t/ha)"
        'label_ManureApplication
        Me.label_ManureApplication.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_ManureApplication.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureApplication.Location = New System.Drawing.Point(373, 16)
        Me.label_ManureApplication.Name = "label_ManureApplication"
        Me.label_ManureApplication.Size = New System.Drawing.Size(104, 20)
        Me.label_ManureApplication.TabIndex = 1
        Me.label_ManureApplication.Text = "Manure Application"
        'label_ManureType
        Me.label_ManureType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureType.Location = New System.Drawing.Point(96, 16)
        Me.label_ManureType.Name = "label_ManureType"
        Me.label_ManureType.Size = New System.Drawing.Size(104, 20)
        Me.label_ManureType.TabIndex = 0
        Me.label_ManureType.Text = "Manure Type"
        'combo_PUm4ManureApplicationID
        Me.combo_PUm4ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureApplicationID.Location = New System.Drawing.Point(373, 108)
        Me.combo_PUm4ManureApplicationID.Name = "combo_PUm4ManureApplicationID"
        Me.combo_PUm4ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm4ManureApplicationID.TabIndex = 17
        'combo_PUm3ManureApplicationID
        Me.combo_PUm3ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureApplicationID.Location = New System.Drawing.Point(373, 84)
        Me.combo_PUm3ManureApplicationID.Name = "combo_PUm3ManureApplicationID"
        Me.combo_PUm3ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm3ManureApplicationID.TabIndex = 13
        'combo_PUm2ManureApplicationID
        Me.combo_PUm2ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureApplicationID.Location = New System.Drawing.Point(373, 60)
        Me.combo_PUm2ManureApplicationID.Name = "combo_PUm2ManureApplicationID"
        Me.combo_PUm2ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm2ManureApplicationID.TabIndex = 9
        'combo_PUm1ManureApplicationID
        Me.combo_PUm1ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureApplicationID.Location = New System.Drawing.Point(373, 36)
        Me.combo_PUm1ManureApplicationID.Name = "combo_PUm1ManureApplicationID"
        Me.combo_PUm1ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm1ManureApplicationID.TabIndex = 5
        'combo_PUm4ManureTypeID
        Me.combo_PUm4ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureTypeID.Location = New System.Drawing.Point(96, 108)
        Me.combo_PUm4ManureTypeID.Name = "combo_PUm4ManureTypeID"
        Me.combo_PUm4ManureTypeID.Size = New System.Drawing.Size(269, 21)
        Me.combo_PUm4ManureTypeID.TabIndex = 16
        'label_PUm4ManureTypeID
        Me.label_PUm4ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm4ManureTypeID.Location = New System.Drawing.Point(12, 108)
        Me.label_PUm4ManureTypeID.Name = "label_PUm4ManureTypeID"
        Me.label_PUm4ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm4ManureTypeID.TabIndex = 15
        Me.label_PUm4ManureTypeID.Text = "4 years ago"
        'combo_PUm3ManureTypeID
        Me.combo_PUm3ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureTypeID.Location = New System.Drawing.Point(96, 84)
        Me.combo_PUm3ManureTypeID.Name = "combo_PUm3ManureTypeID"
        Me.combo_PUm3ManureTypeID.Size = New System.Drawing.Size(269, 21)
        Me.combo_PUm3ManureTypeID.TabIndex = 12
        'label_PUm3ManureTypeID
        Me.label_PUm3ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3ManureTypeID.Location = New System.Drawing.Point(12, 84)
        Me.label_PUm3ManureTypeID.Name = "label_PUm3ManureTypeID"
        Me.label_PUm3ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm3ManureTypeID.TabIndex = 11
        Me.label_PUm3ManureTypeID.Text = "3 years ago"
        'combo_PUm2ManureTypeID
        Me.combo_PUm2ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureTypeID.Location = New System.Drawing.Point(96, 60)
        Me.combo_PUm2ManureTypeID.Name = "combo_PUm2ManureTypeID"
        Me.combo_PUm2ManureTypeID.Size = New System.Drawing.Size(269, 21)
        Me.combo_PUm2ManureTypeID.TabIndex = 8
        'label_PUm2ManureTypeID
        Me.label_PUm2ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2ManureTypeID.Location = New System.Drawing.Point(12, 60)
        Me.label_PUm2ManureTypeID.Name = "label_PUm2ManureTypeID"
        Me.label_PUm2ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm2ManureTypeID.TabIndex = 7
        Me.label_PUm2ManureTypeID.Text = "2 years ago"
        'combo_PUm1ManureTypeID
        Me.combo_PUm1ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureTypeID.Location = New System.Drawing.Point(96, 36)
        Me.combo_PUm1ManureTypeID.Name = "combo_PUm1ManureTypeID"
        Me.combo_PUm1ManureTypeID.Size = New System.Drawing.Size(269, 21)
        Me.combo_PUm1ManureTypeID.TabIndex = 4
        'label_PUm1ManureTypeID
        Me.label_PUm1ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1ManureTypeID.Location = New System.Drawing.Point(12, 36)
        Me.label_PUm1ManureTypeID.Name = "label_PUm1ManureTypeID"
        Me.label_PUm1ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm1ManureTypeID.TabIndex = 3
        Me.label_PUm1ManureTypeID.Text = "Last year"
        'group_PastPaddockCrop
        Me.group_PastPaddockCrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm3PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm3PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm2PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm2PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.combo_PUm1PastPaddockCropID)
        Me.group_PastPaddockCrop.Controls.Add(Me.label_PUm1PastPaddockCropID)
        Me.group_PastPaddockCrop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_PastPaddockCrop.Location = New System.Drawing.Point(4, 4)
        Me.group_PastPaddockCrop.Name = "group_PastPaddockCrop"
        Me.group_PastPaddockCrop.Size = New System.Drawing.Size(649, 96)
        Me.group_PastPaddockCrop.TabIndex = 10
        Me.group_PastPaddockCrop.TabStop = False
        Me.group_PastPaddockCrop.Text = "Past Paddock Crop History"
        'combo_PUm3PastPaddockCropID
        Me.combo_PUm3PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3PastPaddockCropID.Location = New System.Drawing.Point(96, 64)
        Me.combo_PUm3PastPaddockCropID.Name = "combo_PUm3PastPaddockCropID"
        Me.combo_PUm3PastPaddockCropID.Size = New System.Drawing.Size(545, 21)
        Me.combo_PUm3PastPaddockCropID.TabIndex = 5
        'label_PUm3PastPaddockCropID
        Me.label_PUm3PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3PastPaddockCropID.Location = New System.Drawing.Point(12, 64)
        Me.label_PUm3PastPaddockCropID.Name = "label_PUm3PastPaddockCropID"
        Me.label_PUm3PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm3PastPaddockCropID.TabIndex = 4
        Me.label_PUm3PastPaddockCropID.Text = "3 years ago"
        'combo_PUm2PastPaddockCropID
        Me.combo_PUm2PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2PastPaddockCropID.Location = New System.Drawing.Point(96, 40)
        Me.combo_PUm2PastPaddockCropID.Name = "combo_PUm2PastPaddockCropID"
        Me.combo_PUm2PastPaddockCropID.Size = New System.Drawing.Size(545, 21)
        Me.combo_PUm2PastPaddockCropID.TabIndex = 3
        'label_PUm2PastPaddockCropID
        Me.label_PUm2PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2PastPaddockCropID.Location = New System.Drawing.Point(12, 40)
        Me.label_PUm2PastPaddockCropID.Name = "label_PUm2PastPaddockCropID"
        Me.label_PUm2PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm2PastPaddockCropID.TabIndex = 2
        Me.label_PUm2PastPaddockCropID.Text = "2 years ago"
        'combo_PUm1PastPaddockCropID
        Me.combo_PUm1PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1PastPaddockCropID.Location = New System.Drawing.Point(96, 16)
        Me.combo_PUm1PastPaddockCropID.Name = "combo_PUm1PastPaddockCropID"
        Me.combo_PUm1PastPaddockCropID.Size = New System.Drawing.Size(545, 21)
        Me.combo_PUm1PastPaddockCropID.TabIndex = 1
        'label_PUm1PastPaddockCropID
        Me.label_PUm1PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1PastPaddockCropID.Location = New System.Drawing.Point(12, 16)
        Me.label_PUm1PastPaddockCropID.Name = "label_PUm1PastPaddockCropID"
        Me.label_PUm1PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm1PastPaddockCropID.TabIndex = 0
        Me.label_PUm1PastPaddockCropID.Text = "Last year"
        'TabItem_Model
        Me.TabItem_Model.AttachedControl = Me.TabControlPanel4
        Me.TabItem_Model.Name = "TabItem_Model"
        Me.TabItem_Model.Text = "Paddock history details"
        'btnSave
        Me.btnSave.Location = New System.Drawing.Point(683, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(71, 23)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        'btnCancel
        Me.btnCancel.Location = New System.Drawing.Point(683, 37)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        'error_detail
        Me.error_detail.ContainerControl = Me
        'tooltipCotton
        Me.tooltipCotton.AutoPopDelay = 5000
        Me.tooltipCotton.InitialDelay = 0
        Me.tooltipCotton.ReshowDelay = 0
        'frmEvaluationParameter
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 511)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tab_Main)
        Me.Name = "frmEvaluationParameter"
        Me.Text = "Evaluation Parameter"
        CType(Me.tab_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Main.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.group_Evaluation.ResumeLayout(False)
        Me.group_Evaluation.PerformLayout()
        Me.group_GrainSample.ResumeLayout(False)
        Me.group_GrainSample.PerformLayout()
        CType(Me.date_GrainPlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_GrainHarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_GrainSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grpN.ResumeLayout(False)
        Me.grpN.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.group_CottonSample.ResumeLayout(False)
        Me.group_CottonSample.PerformLayout()
        CType(Me.date_CottonPlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_CottonHarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_CottonSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.group_Overrides.ResumeLayout(False)
        Me.group_Overrides.PerformLayout()
        Me.group_Sample.ResumeLayout(False)
        Me.group_Sample.PerformLayout()
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.group_Manure.ResumeLayout(False)
        Me.group_Manure.PerformLayout()
        Me.group_PastPaddockCrop.ResumeLayout(False)
        CType(Me.error_detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
