Partial Class frmEvalModelSMNPlanNCotton
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalModelSMNPlanNCotton))
        Me.group_Overrides = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.text_CotNRemovalFactor = New System.Windows.Forms.TextBox
        Me.label_SoilTexture = New System.Windows.Forms.Label
        Me.text_SoilTexture = New System.Windows.Forms.TextBox
        Me.label_NonTestedOrganicC = New System.Windows.Forms.Label
        Me.text_NonTestedOrganicC = New System.Windows.Forms.TextBox
        Me.label_OverrideNTransferEfficiency = New System.Windows.Forms.Label
        Me.text_OverrideNTransferEfficiency = New System.Windows.Forms.TextBox
        Me.group_Sample = New System.Windows.Forms.GroupBox
        Me.text_VarianceCotton = New System.Windows.Forms.TextBox
        Me.chkVarianceCotton = New System.Windows.Forms.CheckBox
        Me.lblRegions = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.combo_PreviousCropFactor = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.combo_SoilStructureFactor = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.combo_SoilTypeFactor = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.combo_ProductionType = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.combo_RegionClimate = New System.Windows.Forms.ComboBox
        Me.text_DepthWeighting = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.text_BulkDensity = New System.Windows.Forms.TextBox
        Me.label_BulkDensity = New System.Windows.Forms.Label
        Me.text_SampleDepthTo = New System.Windows.Forms.TextBox
        Me.text_SampleDepthFrom = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.label_Depth = New System.Windows.Forms.Label
        Me.date_HarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label3 = New System.Windows.Forms.Label
        Me.date_PlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_SampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.label_TargetYield = New System.Windows.Forms.Label
        Me.text_TargetYield = New System.Windows.Forms.TextBox
        Me.text_cottonNAppliedPostplant = New System.Windows.Forms.TextBox
        Me.text_TargetYieldLow = New System.Windows.Forms.TextBox
        Me.label_cottonNAppliedPostplant = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.text_cottonNAppliedPreplant = New System.Windows.Forms.TextBox
        Me.text_TargetYieldHigh = New System.Windows.Forms.TextBox
        Me.label_cottonNAppliedPreplant = New System.Windows.Forms.Label
        Me.Label_HarvestDate = New System.Windows.Forms.Label
        Me.Label_PlantingDate = New System.Windows.Forms.Label
        Me.Label_SampleDate = New System.Windows.Forms.Label
        Me.button_Defaults = New System.Windows.Forms.Button
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.text_OverrideNTransferEfficiencyHigh = New System.Windows.Forms.TextBox
        Me.text_OverrideNTransferEfficiencyLow = New System.Windows.Forms.TextBox
        Me.combo_CottonCompactionFactor = New System.Windows.Forms.ComboBox
        Me.combo_CottonCropType = New System.Windows.Forms.ComboBox
        Me.label_CottonCropType = New System.Windows.Forms.Label
        Me.label_CottonCompactionFactor = New System.Windows.Forms.Label
        Me.group_ProfileAssociated = New System.Windows.Forms.GroupBox
        Me.grid_AssociatedProfile = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.group_Evaluation = New System.Windows.Forms.GroupBox
        Me.text_Location = New System.Windows.Forms.TextBox
        Me.button_LocationSelect = New System.Windows.Forms.Button
        Me.combo_LocationSoil = New System.Windows.Forms.ComboBox
        Me.label_SoilType = New System.Windows.Forms.Label
        Me.label_Location = New System.Windows.Forms.Label
        Me.group_PastPaddockCrop = New System.Windows.Forms.GroupBox
        Me.combo_PUm3PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm3PastPaddockCropID = New System.Windows.Forms.Label
        Me.combo_PUm2PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm2PastPaddockCropID = New System.Windows.Forms.Label
        Me.combo_PUm1PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm1PastPaddockCropID = New System.Windows.Forms.Label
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.label_Associate = New System.Windows.Forms.Label
        Me.button_LabResultDown = New System.Windows.Forms.Button
        Me.button_LabResultAdd = New System.Windows.Forms.Button
        Me.button_LabResultRemove = New System.Windows.Forms.Button
        Me.button_LabResultUp = New System.Windows.Forms.Button
        Me.grid_AdvancedLabTestResults = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grid_AdvancedLabTests = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grdModel = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grid_LabResults = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.label_Comments = New System.Windows.Forms.Label
        Me.text_Comments = New System.Windows.Forms.TextBox
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ExplorerBar = New DevComponents.DotNetBar.ExplorerBar
        Me.ebgActions = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.button_Close = New DevComponents.DotNetBar.ButtonItem
        Me.button_Calculate = New DevComponents.DotNetBar.ButtonItem
        Me.ebgPrinting = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.button_Preview = New DevComponents.DotNetBar.ButtonItem
        Me.button_Print = New DevComponents.DotNetBar.ButtonItem
        Me.button_Export = New DevComponents.DotNetBar.ButtonItem
        Me.button_Email = New DevComponents.DotNetBar.ButtonItem
        Me.TabControl_Main = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabItem_Model = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdCalcRates = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.text_BuildUpPeriod_K = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.text_BuildUpPeriod_P = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TabItem_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TabItem_Outputs = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TabItem_Advanced = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabItem_LabResults = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.TabItem_Comments = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.group_Overrides.SuspendLayout()
        Me.group_Sample.SuspendLayout()
        CType(Me.date_HarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_PlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_SampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_ProfileAssociated.SuspendLayout()
        CType(Me.grid_AssociatedProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_Evaluation.SuspendLayout()
        Me.group_PastPaddockCrop.SuspendLayout()
        Me.group_Manure.SuspendLayout()
        CType(Me.grid_AdvancedLabTestResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_AdvancedLabTests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_LabResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCalcRates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'group_Overrides
        '
        Me.group_Overrides.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Overrides.Controls.Add(Me.Label14)
        Me.group_Overrides.Controls.Add(Me.text_CotNRemovalFactor)
        Me.group_Overrides.Controls.Add(Me.label_SoilTexture)
        Me.group_Overrides.Controls.Add(Me.text_SoilTexture)
        Me.group_Overrides.Controls.Add(Me.label_NonTestedOrganicC)
        Me.group_Overrides.Controls.Add(Me.text_NonTestedOrganicC)
        Me.group_Overrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Overrides.Location = New System.Drawing.Point(493, 76)
        Me.group_Overrides.Name = "group_Overrides"
        Me.group_Overrides.Size = New System.Drawing.Size(156, 94)
        Me.group_Overrides.TabIndex = 2
        Me.group_Overrides.TabStop = False
        Me.group_Overrides.Text = "Overrides"
        '
        'Label14
        '
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(4, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(83, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "CotNRemFactor"
        '
        'text_CotNRemovalFactor
        '
        Me.text_CotNRemovalFactor.Location = New System.Drawing.Point(87, 63)
        Me.text_CotNRemovalFactor.Name = "text_CotNRemovalFactor"
        Me.text_CotNRemovalFactor.Size = New System.Drawing.Size(60, 20)
        Me.text_CotNRemovalFactor.TabIndex = 9
        '
        'label_SoilTexture
        '
        Me.label_SoilTexture.AutoSize = True
        Me.label_SoilTexture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilTexture.Location = New System.Drawing.Point(4, 44)
        Me.label_SoilTexture.Name = "label_SoilTexture"
        Me.label_SoilTexture.Size = New System.Drawing.Size(63, 13)
        Me.label_SoilTexture.TabIndex = 6
        Me.label_SoilTexture.Text = "Soil Texture"
        '
        'text_SoilTexture
        '
        Me.text_SoilTexture.Location = New System.Drawing.Point(88, 40)
        Me.text_SoilTexture.Name = "text_SoilTexture"
        Me.text_SoilTexture.ReadOnly = True
        Me.text_SoilTexture.Size = New System.Drawing.Size(60, 20)
        Me.text_SoilTexture.TabIndex = 7
        '
        'label_NonTestedOrganicC
        '
        Me.label_NonTestedOrganicC.AutoSize = True
        Me.label_NonTestedOrganicC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_NonTestedOrganicC.Location = New System.Drawing.Point(4, 20)
        Me.label_NonTestedOrganicC.Name = "label_NonTestedOrganicC"
        Me.label_NonTestedOrganicC.Size = New System.Drawing.Size(78, 13)
        Me.label_NonTestedOrganicC.TabIndex = 2
        Me.label_NonTestedOrganicC.Text = "NonTested OC"
        '
        'text_NonTestedOrganicC
        '
        Me.text_NonTestedOrganicC.Location = New System.Drawing.Point(88, 16)
        Me.text_NonTestedOrganicC.Name = "text_NonTestedOrganicC"
        Me.text_NonTestedOrganicC.Size = New System.Drawing.Size(60, 20)
        Me.text_NonTestedOrganicC.TabIndex = 3
        '
        'label_OverrideNTransferEfficiency
        '
        Me.label_OverrideNTransferEfficiency.AutoSize = True
        Me.label_OverrideNTransferEfficiency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_OverrideNTransferEfficiency.Location = New System.Drawing.Point(163, 143)
        Me.label_OverrideNTransferEfficiency.Name = "label_OverrideNTransferEfficiency"
        Me.label_OverrideNTransferEfficiency.Size = New System.Drawing.Size(83, 13)
        Me.label_OverrideNTransferEfficiency.TabIndex = 0
        Me.label_OverrideNTransferEfficiency.Text = "Override NTE %"
        Me.label_OverrideNTransferEfficiency.Visible = False
        '
        'text_OverrideNTransferEfficiency
        '
        Me.text_OverrideNTransferEfficiency.Location = New System.Drawing.Point(329, 140)
        Me.text_OverrideNTransferEfficiency.Name = "text_OverrideNTransferEfficiency"
        Me.text_OverrideNTransferEfficiency.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiency.TabIndex = 35
        Me.text_OverrideNTransferEfficiency.Visible = False
        '
        'group_Sample
        '
        Me.group_Sample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Sample.Controls.Add(Me.text_VarianceCotton)
        Me.group_Sample.Controls.Add(Me.chkVarianceCotton)
        Me.group_Sample.Controls.Add(Me.lblRegions)
        Me.group_Sample.Controls.Add(Me.Label12)
        Me.group_Sample.Controls.Add(Me.combo_PreviousCropFactor)
        Me.group_Sample.Controls.Add(Me.Label10)
        Me.group_Sample.Controls.Add(Me.combo_SoilStructureFactor)
        Me.group_Sample.Controls.Add(Me.Label11)
        Me.group_Sample.Controls.Add(Me.combo_SoilTypeFactor)
        Me.group_Sample.Controls.Add(Me.Label9)
        Me.group_Sample.Controls.Add(Me.combo_ProductionType)
        Me.group_Sample.Controls.Add(Me.Label8)
        Me.group_Sample.Controls.Add(Me.combo_RegionClimate)
        Me.group_Sample.Controls.Add(Me.text_DepthWeighting)
        Me.group_Sample.Controls.Add(Me.Label7)
        Me.group_Sample.Controls.Add(Me.Label6)
        Me.group_Sample.Controls.Add(Me.text_BulkDensity)
        Me.group_Sample.Controls.Add(Me.label_BulkDensity)
        Me.group_Sample.Controls.Add(Me.text_SampleDepthTo)
        Me.group_Sample.Controls.Add(Me.text_SampleDepthFrom)
        Me.group_Sample.Controls.Add(Me.Label4)
        Me.group_Sample.Controls.Add(Me.label_Depth)
        Me.group_Sample.Controls.Add(Me.date_HarvestDate)
        Me.group_Sample.Controls.Add(Me.Label3)
        Me.group_Sample.Controls.Add(Me.date_PlantingDate)
        Me.group_Sample.Controls.Add(Me.date_SampleDate)
        Me.group_Sample.Controls.Add(Me.label_TargetYield)
        Me.group_Sample.Controls.Add(Me.text_TargetYield)
        Me.group_Sample.Controls.Add(Me.text_cottonNAppliedPostplant)
        Me.group_Sample.Controls.Add(Me.text_TargetYieldLow)
        Me.group_Sample.Controls.Add(Me.label_cottonNAppliedPostplant)
        Me.group_Sample.Controls.Add(Me.Label2)
        Me.group_Sample.Controls.Add(Me.text_cottonNAppliedPreplant)
        Me.group_Sample.Controls.Add(Me.text_TargetYieldHigh)
        Me.group_Sample.Controls.Add(Me.label_cottonNAppliedPreplant)
        Me.group_Sample.Controls.Add(Me.Label_HarvestDate)
        Me.group_Sample.Controls.Add(Me.Label_PlantingDate)
        Me.group_Sample.Controls.Add(Me.Label_SampleDate)
        Me.group_Sample.Controls.Add(Me.button_Defaults)
        Me.group_Sample.Controls.Add(Me.ShapeContainer1)
        Me.group_Sample.Controls.Add(Me.text_OverrideNTransferEfficiencyHigh)
        Me.group_Sample.Controls.Add(Me.text_OverrideNTransferEfficiencyLow)
        Me.group_Sample.Controls.Add(Me.text_OverrideNTransferEfficiency)
        Me.group_Sample.Controls.Add(Me.label_OverrideNTransferEfficiency)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(8, 76)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(481, 290)
        Me.group_Sample.TabIndex = 1
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "Sample Details"
        '
        'text_VarianceCotton
        '
        Me.text_VarianceCotton.Enabled = False
        Me.text_VarianceCotton.Location = New System.Drawing.Point(416, 109)
        Me.text_VarianceCotton.Name = "text_VarianceCotton"
        Me.text_VarianceCotton.Size = New System.Drawing.Size(38, 20)
        Me.text_VarianceCotton.TabIndex = 89
        '
        'chkVarianceCotton
        '
        Me.chkVarianceCotton.AutoSize = True
        Me.chkVarianceCotton.Location = New System.Drawing.Point(295, 112)
        Me.chkVarianceCotton.Name = "chkVarianceCotton"
        Me.chkVarianceCotton.Size = New System.Drawing.Size(111, 17)
        Me.chkVarianceCotton.TabIndex = 88
        Me.chkVarianceCotton.Text = "Yield Variance (%)"
        Me.chkVarianceCotton.UseVisualStyleBackColor = True
        '
        'lblRegions
        '
        Me.lblRegions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegions.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblRegions.Location = New System.Drawing.Point(238, 250)
        Me.lblRegions.Name = "lblRegions"
        Me.lblRegions.Size = New System.Drawing.Size(216, 27)
        Me.lblRegions.TabIndex = 85
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(8, 231)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(106, 13)
        Me.Label12.TabIndex = 48
        Me.Label12.Text = "Previous Crop Factor"
        '
        'combo_PreviousCropFactor
        '
        Me.combo_PreviousCropFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PreviousCropFactor.Location = New System.Drawing.Point(124, 226)
        Me.combo_PreviousCropFactor.Name = "combo_PreviousCropFactor"
        Me.combo_PreviousCropFactor.Size = New System.Drawing.Size(99, 21)
        Me.combo_PreviousCropFactor.TabIndex = 49
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(239, 204)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 13)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "Soil Structure Factor"
        '
        'combo_SoilStructureFactor
        '
        Me.combo_SoilStructureFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilStructureFactor.Location = New System.Drawing.Point(348, 200)
        Me.combo_SoilStructureFactor.Name = "combo_SoilStructureFactor"
        Me.combo_SoilStructureFactor.Size = New System.Drawing.Size(99, 21)
        Me.combo_SoilStructureFactor.TabIndex = 47
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(8, 258)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 13)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Soil Type Factor"
        '
        'combo_SoilTypeFactor
        '
        Me.combo_SoilTypeFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilTypeFactor.Location = New System.Drawing.Point(124, 252)
        Me.combo_SoilTypeFactor.Name = "combo_SoilTypeFactor"
        Me.combo_SoilTypeFactor.Size = New System.Drawing.Size(99, 21)
        Me.combo_SoilTypeFactor.TabIndex = 45
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(8, 204)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 13)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "Production Type"
        '
        'combo_ProductionType
        '
        Me.combo_ProductionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_ProductionType.Location = New System.Drawing.Point(124, 200)
        Me.combo_ProductionType.Name = "combo_ProductionType"
        Me.combo_ProductionType.Size = New System.Drawing.Size(99, 21)
        Me.combo_ProductionType.TabIndex = 43
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(239, 230)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Region Climate"
        '
        'combo_RegionClimate
        '
        Me.combo_RegionClimate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_RegionClimate.Location = New System.Drawing.Point(348, 226)
        Me.combo_RegionClimate.Name = "combo_RegionClimate"
        Me.combo_RegionClimate.Size = New System.Drawing.Size(99, 21)
        Me.combo_RegionClimate.TabIndex = 41
        '
        'text_DepthWeighting
        '
        Me.text_DepthWeighting.Location = New System.Drawing.Point(91, 131)
        Me.text_DepthWeighting.Name = "text_DepthWeighting"
        Me.text_DepthWeighting.Size = New System.Drawing.Size(60, 20)
        Me.text_DepthWeighting.TabIndex = 38
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(8, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Depth Weighting"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(8, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Depth To"
        '
        'text_BulkDensity
        '
        Me.text_BulkDensity.Location = New System.Drawing.Point(91, 109)
        Me.text_BulkDensity.Name = "text_BulkDensity"
        Me.text_BulkDensity.Size = New System.Drawing.Size(60, 20)
        Me.text_BulkDensity.TabIndex = 10
        '
        'label_BulkDensity
        '
        Me.label_BulkDensity.AutoSize = True
        Me.label_BulkDensity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_BulkDensity.Location = New System.Drawing.Point(8, 114)
        Me.label_BulkDensity.Name = "label_BulkDensity"
        Me.label_BulkDensity.Size = New System.Drawing.Size(66, 13)
        Me.label_BulkDensity.TabIndex = 9
        Me.label_BulkDensity.Text = "Bulk Density"
        '
        'text_SampleDepthTo
        '
        Me.text_SampleDepthTo.Location = New System.Drawing.Point(91, 87)
        Me.text_SampleDepthTo.Name = "text_SampleDepthTo"
        Me.text_SampleDepthTo.Size = New System.Drawing.Size(60, 20)
        Me.text_SampleDepthTo.TabIndex = 8
        '
        'text_SampleDepthFrom
        '
        Me.text_SampleDepthFrom.Location = New System.Drawing.Point(91, 65)
        Me.text_SampleDepthFrom.Name = "text_SampleDepthFrom"
        Me.text_SampleDepthFrom.Size = New System.Drawing.Size(60, 20)
        Me.text_SampleDepthFrom.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(411, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "High"
        '
        'label_Depth
        '
        Me.label_Depth.AutoSize = True
        Me.label_Depth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Depth.Location = New System.Drawing.Point(8, 67)
        Me.label_Depth.Name = "label_Depth"
        Me.label_Depth.Size = New System.Drawing.Size(62, 13)
        Me.label_Depth.TabIndex = 6
        Me.label_Depth.Text = "Depth From"
        '
        'date_HarvestDate
        '
        '
        '
        '
        Me.date_HarvestDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_HarvestDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_HarvestDate.ButtonClear.Visible = True
        Me.date_HarvestDate.ButtonDropDown.Visible = True
        Me.date_HarvestDate.Location = New System.Drawing.Point(91, 39)
        '
        '
        '
        Me.date_HarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_HarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_HarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_HarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_HarvestDate.MonthCalendar.ClearButtonVisible = True
        Me.date_HarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_HarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_HarvestDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_HarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_HarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_HarvestDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_HarvestDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_HarvestDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_HarvestDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_HarvestDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_HarvestDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_HarvestDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_HarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_HarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_HarvestDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_HarvestDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_HarvestDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_HarvestDate.MonthCalendar.TodayButtonVisible = True
        Me.date_HarvestDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_HarvestDate.Name = "date_HarvestDate"
        Me.date_HarvestDate.Size = New System.Drawing.Size(106, 20)
        Me.date_HarvestDate.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(336, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Expected"
        '
        'date_PlantingDate
        '
        '
        '
        '
        Me.date_PlantingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_PlantingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_PlantingDate.ButtonClear.Visible = True
        Me.date_PlantingDate.ButtonDropDown.Visible = True
        Me.date_PlantingDate.Location = New System.Drawing.Point(280, 16)
        '
        '
        '
        Me.date_PlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_PlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_PlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_PlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_PlantingDate.MonthCalendar.ClearButtonVisible = True
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_PlantingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_PlantingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_PlantingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_PlantingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_PlantingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_PlantingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_PlantingDate.Name = "date_PlantingDate"
        Me.date_PlantingDate.Size = New System.Drawing.Size(106, 20)
        Me.date_PlantingDate.TabIndex = 3
        '
        'date_SampleDate
        '
        '
        '
        '
        Me.date_SampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_SampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDate.ButtonClear.Visible = True
        Me.date_SampleDate.ButtonDropDown.Visible = True
        Me.date_SampleDate.Location = New System.Drawing.Point(91, 16)
        '
        '
        '
        Me.date_SampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_SampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_SampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_SampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDate.MonthCalendar.ClearButtonVisible = True
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_SampleDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_SampleDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_SampleDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDate.MonthCalendar.TodayButtonVisible = True
        Me.date_SampleDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_SampleDate.Name = "date_SampleDate"
        Me.date_SampleDate.Size = New System.Drawing.Size(106, 20)
        Me.date_SampleDate.TabIndex = 1
        '
        'label_TargetYield
        '
        Me.label_TargetYield.AutoSize = True
        Me.label_TargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_TargetYield.Location = New System.Drawing.Point(161, 89)
        Me.label_TargetYield.Name = "label_TargetYield"
        Me.label_TargetYield.Size = New System.Drawing.Size(96, 13)
        Me.label_TargetYield.TabIndex = 11
        Me.label_TargetYield.Text = "Target Yield (b/ha)"
        '
        'text_TargetYield
        '
        Me.text_TargetYield.Location = New System.Drawing.Point(329, 85)
        Me.text_TargetYield.Name = "text_TargetYield"
        Me.text_TargetYield.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetYield.TabIndex = 30
        '
        'text_cottonNAppliedPostplant
        '
        Me.text_cottonNAppliedPostplant.Location = New System.Drawing.Point(284, 172)
        Me.text_cottonNAppliedPostplant.Name = "text_cottonNAppliedPostplant"
        Me.text_cottonNAppliedPostplant.ReadOnly = True
        Me.text_cottonNAppliedPostplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPostplant.TabIndex = 24
        Me.text_cottonNAppliedPostplant.TabStop = False
        '
        'text_TargetYieldLow
        '
        Me.text_TargetYieldLow.Location = New System.Drawing.Point(264, 85)
        Me.text_TargetYieldLow.Name = "text_TargetYieldLow"
        Me.text_TargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetYieldLow.TabIndex = 29
        '
        'label_cottonNAppliedPostplant
        '
        Me.label_cottonNAppliedPostplant.AutoSize = True
        Me.label_cottonNAppliedPostplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPostplant.Location = New System.Drawing.Point(196, 176)
        Me.label_cottonNAppliedPostplant.Name = "label_cottonNAppliedPostplant"
        Me.label_cottonNAppliedPostplant.Size = New System.Drawing.Size(50, 13)
        Me.label_cottonNAppliedPostplant.TabIndex = 23
        Me.label_cottonNAppliedPostplant.Text = "Post N %"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(281, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Low"
        '
        'text_cottonNAppliedPreplant
        '
        Me.text_cottonNAppliedPreplant.Location = New System.Drawing.Point(124, 172)
        Me.text_cottonNAppliedPreplant.Name = "text_cottonNAppliedPreplant"
        Me.text_cottonNAppliedPreplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPreplant.TabIndex = 22
        '
        'text_TargetYieldHigh
        '
        Me.text_TargetYieldHigh.Location = New System.Drawing.Point(394, 85)
        Me.text_TargetYieldHigh.Name = "text_TargetYieldHigh"
        Me.text_TargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetYieldHigh.TabIndex = 31
        '
        'label_cottonNAppliedPreplant
        '
        Me.label_cottonNAppliedPreplant.AutoSize = True
        Me.label_cottonNAppliedPreplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPreplant.Location = New System.Drawing.Point(8, 176)
        Me.label_cottonNAppliedPreplant.Name = "label_cottonNAppliedPreplant"
        Me.label_cottonNAppliedPreplant.Size = New System.Drawing.Size(106, 13)
        Me.label_cottonNAppliedPreplant.TabIndex = 21
        Me.label_cottonNAppliedPreplant.Text = "% N Applied Preplant"
        '
        'Label_HarvestDate
        '
        Me.Label_HarvestDate.AutoSize = True
        Me.Label_HarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_HarvestDate.Location = New System.Drawing.Point(8, 44)
        Me.Label_HarvestDate.Name = "Label_HarvestDate"
        Me.Label_HarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_HarvestDate.TabIndex = 4
        Me.Label_HarvestDate.Text = "Harvest Date"
        '
        'Label_PlantingDate
        '
        Me.Label_PlantingDate.AutoSize = True
        Me.Label_PlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_PlantingDate.Location = New System.Drawing.Point(205, 20)
        Me.Label_PlantingDate.Name = "Label_PlantingDate"
        Me.Label_PlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_PlantingDate.TabIndex = 2
        Me.Label_PlantingDate.Text = "Planting Date"
        '
        'Label_SampleDate
        '
        Me.Label_SampleDate.AutoSize = True
        Me.Label_SampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_SampleDate.Location = New System.Drawing.Point(8, 20)
        Me.Label_SampleDate.Name = "Label_SampleDate"
        Me.Label_SampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_SampleDate.TabIndex = 0
        Me.Label_SampleDate.Text = "Sample Date"
        '
        'button_Defaults
        '
        Me.button_Defaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Defaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Defaults.Location = New System.Drawing.Point(409, 15)
        Me.button_Defaults.Name = "button_Defaults"
        Me.button_Defaults.Size = New System.Drawing.Size(68, 23)
        Me.button_Defaults.TabIndex = 15
        Me.button_Defaults.Text = "Defaults"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(475, 271)
        Me.ShapeContainer1.TabIndex = 39
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Location = New System.Drawing.Point(154, 48)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(302, 82)
        '
        'text_OverrideNTransferEfficiencyHigh
        '
        Me.text_OverrideNTransferEfficiencyHigh.Location = New System.Drawing.Point(394, 140)
        Me.text_OverrideNTransferEfficiencyHigh.Name = "text_OverrideNTransferEfficiencyHigh"
        Me.text_OverrideNTransferEfficiencyHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiencyHigh.TabIndex = 36
        Me.text_OverrideNTransferEfficiencyHigh.Visible = False
        '
        'text_OverrideNTransferEfficiencyLow
        '
        Me.text_OverrideNTransferEfficiencyLow.Location = New System.Drawing.Point(264, 140)
        Me.text_OverrideNTransferEfficiencyLow.Name = "text_OverrideNTransferEfficiencyLow"
        Me.text_OverrideNTransferEfficiencyLow.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiencyLow.TabIndex = 34
        Me.text_OverrideNTransferEfficiencyLow.Visible = False
        '
        'combo_CottonCompactionFactor
        '
        Me.combo_CottonCompactionFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_CottonCompactionFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_CottonCompactionFactor.Location = New System.Drawing.Point(570, 534)
        Me.combo_CottonCompactionFactor.Name = "combo_CottonCompactionFactor"
        Me.combo_CottonCompactionFactor.Size = New System.Drawing.Size(309, 21)
        Me.combo_CottonCompactionFactor.TabIndex = 26
        Me.combo_CottonCompactionFactor.Visible = False
        '
        'combo_CottonCropType
        '
        Me.combo_CottonCropType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_CottonCropType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_CottonCropType.Location = New System.Drawing.Point(570, 558)
        Me.combo_CottonCropType.Name = "combo_CottonCropType"
        Me.combo_CottonCropType.Size = New System.Drawing.Size(309, 21)
        Me.combo_CottonCropType.TabIndex = 28
        Me.combo_CottonCropType.Visible = False
        '
        'label_CottonCropType
        '
        Me.label_CottonCropType.AutoSize = True
        Me.label_CottonCropType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonCropType.Location = New System.Drawing.Point(454, 562)
        Me.label_CottonCropType.Name = "label_CottonCropType"
        Me.label_CottonCropType.Size = New System.Drawing.Size(56, 13)
        Me.label_CottonCropType.TabIndex = 27
        Me.label_CottonCropType.Text = "Crop Type"
        Me.label_CottonCropType.Visible = False
        '
        'label_CottonCompactionFactor
        '
        Me.label_CottonCompactionFactor.AutoSize = True
        Me.label_CottonCompactionFactor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonCompactionFactor.Location = New System.Drawing.Point(454, 538)
        Me.label_CottonCompactionFactor.Name = "label_CottonCompactionFactor"
        Me.label_CottonCompactionFactor.Size = New System.Drawing.Size(84, 13)
        Me.label_CottonCompactionFactor.TabIndex = 25
        Me.label_CottonCompactionFactor.Text = "Est. Compaction"
        Me.label_CottonCompactionFactor.Visible = False
        '
        'group_ProfileAssociated
        '
        Me.group_ProfileAssociated.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_ProfileAssociated.Controls.Add(Me.grid_AssociatedProfile)
        Me.group_ProfileAssociated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_ProfileAssociated.Location = New System.Drawing.Point(8, 372)
        Me.group_ProfileAssociated.Name = "group_ProfileAssociated"
        Me.group_ProfileAssociated.Size = New System.Drawing.Size(645, 135)
        Me.group_ProfileAssociated.TabIndex = 3
        Me.group_ProfileAssociated.TabStop = False
        Me.group_ProfileAssociated.Text = "Associated Sample Profile Details"
        '
        'grid_AssociatedProfile
        '
        Me.grid_AssociatedProfile.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_AssociatedProfile.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_AssociatedProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid_AssociatedProfile.ColumnInfo = resources.GetString("grid_AssociatedProfile.ColumnInfo")
        Me.grid_AssociatedProfile.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_AssociatedProfile.Location = New System.Drawing.Point(4, 19)
        Me.grid_AssociatedProfile.Name = "grid_AssociatedProfile"
        Me.grid_AssociatedProfile.Rows.Count = 6
        Me.grid_AssociatedProfile.Rows.DefaultSize = 17
        Me.grid_AssociatedProfile.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AssociatedProfile.ShowCursor = True
        Me.grid_AssociatedProfile.ShowSort = False
        Me.grid_AssociatedProfile.Size = New System.Drawing.Size(637, 108)
        Me.grid_AssociatedProfile.StyleInfo = resources.GetString("grid_AssociatedProfile.StyleInfo")
        Me.grid_AssociatedProfile.TabIndex = 0
        '
        'group_Evaluation
        '
        Me.group_Evaluation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Evaluation.Controls.Add(Me.text_Location)
        Me.group_Evaluation.Controls.Add(Me.button_LocationSelect)
        Me.group_Evaluation.Controls.Add(Me.combo_LocationSoil)
        Me.group_Evaluation.Controls.Add(Me.label_SoilType)
        Me.group_Evaluation.Controls.Add(Me.label_Location)
        Me.group_Evaluation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Evaluation.Location = New System.Drawing.Point(8, 0)
        Me.group_Evaluation.Name = "group_Evaluation"
        Me.group_Evaluation.Size = New System.Drawing.Size(645, 76)
        Me.group_Evaluation.TabIndex = 0
        Me.group_Evaluation.TabStop = False
        Me.group_Evaluation.Text = "Evaluation Parameters"
        '
        'text_Location
        '
        Me.text_Location.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Location.Location = New System.Drawing.Point(96, 20)
        Me.text_Location.Name = "text_Location"
        Me.text_Location.ReadOnly = True
        Me.text_Location.Size = New System.Drawing.Size(461, 20)
        Me.text_Location.TabIndex = 1
        '
        'button_LocationSelect
        '
        Me.button_LocationSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LocationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LocationSelect.Location = New System.Drawing.Point(561, 19)
        Me.button_LocationSelect.Name = "button_LocationSelect"
        Me.button_LocationSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_LocationSelect.TabIndex = 2
        Me.button_LocationSelect.Text = "Select"
        '
        'combo_LocationSoil
        '
        Me.combo_LocationSoil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_LocationSoil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_LocationSoil.Location = New System.Drawing.Point(96, 43)
        Me.combo_LocationSoil.Name = "combo_LocationSoil"
        Me.combo_LocationSoil.Size = New System.Drawing.Size(461, 21)
        Me.combo_LocationSoil.TabIndex = 4
        '
        'label_SoilType
        '
        Me.label_SoilType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilType.Location = New System.Drawing.Point(8, 44)
        Me.label_SoilType.Name = "label_SoilType"
        Me.label_SoilType.Size = New System.Drawing.Size(88, 24)
        Me.label_SoilType.TabIndex = 3
        Me.label_SoilType.Text = "Soil Type"
        '
        'label_Location
        '
        Me.label_Location.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Location.Location = New System.Drawing.Point(8, 20)
        Me.label_Location.Name = "label_Location"
        Me.label_Location.Size = New System.Drawing.Size(88, 24)
        Me.label_Location.TabIndex = 0
        Me.label_Location.Text = "Location"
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
        Me.group_PastPaddockCrop.Location = New System.Drawing.Point(8, 4)
        Me.group_PastPaddockCrop.Name = "group_PastPaddockCrop"
        Me.group_PastPaddockCrop.Size = New System.Drawing.Size(645, 96)
        Me.group_PastPaddockCrop.TabIndex = 10
        Me.group_PastPaddockCrop.TabStop = False
        Me.group_PastPaddockCrop.Text = "Past Paddock Crop History"
        Me.group_PastPaddockCrop.Visible = False
        '
        'combo_PUm3PastPaddockCropID
        '
        Me.combo_PUm3PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3PastPaddockCropID.Location = New System.Drawing.Point(96, 67)
        Me.combo_PUm3PastPaddockCropID.Name = "combo_PUm3PastPaddockCropID"
        Me.combo_PUm3PastPaddockCropID.Size = New System.Drawing.Size(541, 21)
        Me.combo_PUm3PastPaddockCropID.TabIndex = 5
        '
        'label_PUm3PastPaddockCropID
        '
        Me.label_PUm3PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3PastPaddockCropID.Location = New System.Drawing.Point(12, 70)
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
        Me.combo_PUm2PastPaddockCropID.Location = New System.Drawing.Point(96, 43)
        Me.combo_PUm2PastPaddockCropID.Name = "combo_PUm2PastPaddockCropID"
        Me.combo_PUm2PastPaddockCropID.Size = New System.Drawing.Size(541, 21)
        Me.combo_PUm2PastPaddockCropID.TabIndex = 3
        '
        'label_PUm2PastPaddockCropID
        '
        Me.label_PUm2PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2PastPaddockCropID.Location = New System.Drawing.Point(12, 46)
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
        Me.combo_PUm1PastPaddockCropID.Location = New System.Drawing.Point(96, 19)
        Me.combo_PUm1PastPaddockCropID.Name = "combo_PUm1PastPaddockCropID"
        Me.combo_PUm1PastPaddockCropID.Size = New System.Drawing.Size(541, 21)
        Me.combo_PUm1PastPaddockCropID.TabIndex = 1
        '
        'label_PUm1PastPaddockCropID
        '
        Me.label_PUm1PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1PastPaddockCropID.Location = New System.Drawing.Point(12, 22)
        Me.label_PUm1PastPaddockCropID.Name = "label_PUm1PastPaddockCropID"
        Me.label_PUm1PastPaddockCropID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm1PastPaddockCropID.TabIndex = 0
        Me.label_PUm1PastPaddockCropID.Text = "Last year"
        '
        'group_Manure
        '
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
        Me.group_Manure.Location = New System.Drawing.Point(8, 108)
        Me.group_Manure.Name = "group_Manure"
        Me.group_Manure.Size = New System.Drawing.Size(645, 140)
        Me.group_Manure.TabIndex = 11
        Me.group_Manure.TabStop = False
        Me.group_Manure.Text = "Manure History"
        '
        'text_PUm4ManureRate
        '
        Me.text_PUm4ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm4ManureRate.Location = New System.Drawing.Point(569, 108)
        Me.text_PUm4ManureRate.Name = "text_PUm4ManureRate"
        Me.text_PUm4ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm4ManureRate.TabIndex = 18
        '
        'text_PUm3ManureRate
        '
        Me.text_PUm3ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm3ManureRate.Location = New System.Drawing.Point(569, 83)
        Me.text_PUm3ManureRate.Name = "text_PUm3ManureRate"
        Me.text_PUm3ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm3ManureRate.TabIndex = 14
        '
        'text_PUm2ManureRate
        '
        Me.text_PUm2ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm2ManureRate.Location = New System.Drawing.Point(569, 59)
        Me.text_PUm2ManureRate.Name = "text_PUm2ManureRate"
        Me.text_PUm2ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm2ManureRate.TabIndex = 10
        '
        'text_PUm1ManureRate
        '
        Me.text_PUm1ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm1ManureRate.Location = New System.Drawing.Point(569, 35)
        Me.text_PUm1ManureRate.Name = "text_PUm1ManureRate"
        Me.text_PUm1ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm1ManureRate.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(569, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Rate (t/ha)"
        '
        'label_ManureApplication
        '
        Me.label_ManureApplication.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_ManureApplication.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureApplication.Location = New System.Drawing.Point(369, 15)
        Me.label_ManureApplication.Name = "label_ManureApplication"
        Me.label_ManureApplication.Size = New System.Drawing.Size(104, 20)
        Me.label_ManureApplication.TabIndex = 1
        Me.label_ManureApplication.Text = "Manure Application"
        '
        'label_ManureType
        '
        Me.label_ManureType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureType.Location = New System.Drawing.Point(93, 15)
        Me.label_ManureType.Name = "label_ManureType"
        Me.label_ManureType.Size = New System.Drawing.Size(104, 20)
        Me.label_ManureType.TabIndex = 0
        Me.label_ManureType.Text = "Manure Type"
        '
        'combo_PUm4ManureApplicationID
        '
        Me.combo_PUm4ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureApplicationID.Location = New System.Drawing.Point(369, 107)
        Me.combo_PUm4ManureApplicationID.Name = "combo_PUm4ManureApplicationID"
        Me.combo_PUm4ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm4ManureApplicationID.TabIndex = 17
        '
        'combo_PUm3ManureApplicationID
        '
        Me.combo_PUm3ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureApplicationID.Location = New System.Drawing.Point(369, 83)
        Me.combo_PUm3ManureApplicationID.Name = "combo_PUm3ManureApplicationID"
        Me.combo_PUm3ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm3ManureApplicationID.TabIndex = 13
        '
        'combo_PUm2ManureApplicationID
        '
        Me.combo_PUm2ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureApplicationID.Location = New System.Drawing.Point(369, 59)
        Me.combo_PUm2ManureApplicationID.Name = "combo_PUm2ManureApplicationID"
        Me.combo_PUm2ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm2ManureApplicationID.TabIndex = 9
        '
        'combo_PUm1ManureApplicationID
        '
        Me.combo_PUm1ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureApplicationID.Location = New System.Drawing.Point(369, 35)
        Me.combo_PUm1ManureApplicationID.Name = "combo_PUm1ManureApplicationID"
        Me.combo_PUm1ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm1ManureApplicationID.TabIndex = 5
        '
        'combo_PUm4ManureTypeID
        '
        Me.combo_PUm4ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureTypeID.Location = New System.Drawing.Point(96, 107)
        Me.combo_PUm4ManureTypeID.Name = "combo_PUm4ManureTypeID"
        Me.combo_PUm4ManureTypeID.Size = New System.Drawing.Size(265, 21)
        Me.combo_PUm4ManureTypeID.TabIndex = 16
        '
        'label_PUm4ManureTypeID
        '
        Me.label_PUm4ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm4ManureTypeID.Location = New System.Drawing.Point(12, 111)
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
        Me.combo_PUm3ManureTypeID.Location = New System.Drawing.Point(96, 83)
        Me.combo_PUm3ManureTypeID.Name = "combo_PUm3ManureTypeID"
        Me.combo_PUm3ManureTypeID.Size = New System.Drawing.Size(265, 21)
        Me.combo_PUm3ManureTypeID.TabIndex = 12
        '
        'label_PUm3ManureTypeID
        '
        Me.label_PUm3ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3ManureTypeID.Location = New System.Drawing.Point(12, 86)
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
        Me.combo_PUm2ManureTypeID.Location = New System.Drawing.Point(96, 59)
        Me.combo_PUm2ManureTypeID.Name = "combo_PUm2ManureTypeID"
        Me.combo_PUm2ManureTypeID.Size = New System.Drawing.Size(265, 21)
        Me.combo_PUm2ManureTypeID.TabIndex = 8
        '
        'label_PUm2ManureTypeID
        '
        Me.label_PUm2ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2ManureTypeID.Location = New System.Drawing.Point(12, 62)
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
        Me.combo_PUm1ManureTypeID.Location = New System.Drawing.Point(96, 35)
        Me.combo_PUm1ManureTypeID.Name = "combo_PUm1ManureTypeID"
        Me.combo_PUm1ManureTypeID.Size = New System.Drawing.Size(265, 21)
        Me.combo_PUm1ManureTypeID.TabIndex = 4
        '
        'label_PUm1ManureTypeID
        '
        Me.label_PUm1ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1ManureTypeID.Location = New System.Drawing.Point(12, 38)
        Me.label_PUm1ManureTypeID.Name = "label_PUm1ManureTypeID"
        Me.label_PUm1ManureTypeID.Size = New System.Drawing.Size(68, 24)
        Me.label_PUm1ManureTypeID.TabIndex = 3
        Me.label_PUm1ManureTypeID.Text = "Last year"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(304, 20)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Select Analytes to be associated and allow use of the result"
        '
        'label_Associate
        '
        Me.label_Associate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Associate.Location = New System.Drawing.Point(8, 0)
        Me.label_Associate.Name = "label_Associate"
        Me.label_Associate.Size = New System.Drawing.Size(304, 20)
        Me.label_Associate.TabIndex = 9
        Me.label_Associate.Text = "Associate other lab results  with this  lab test"
        '
        'button_LabResultDown
        '
        Me.button_LabResultDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultDown.Location = New System.Drawing.Point(577, 104)
        Me.button_LabResultDown.Name = "button_LabResultDown"
        Me.button_LabResultDown.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultDown.TabIndex = 8
        Me.button_LabResultDown.Text = "Down"
        '
        'button_LabResultAdd
        '
        Me.button_LabResultAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultAdd.Location = New System.Drawing.Point(577, 20)
        Me.button_LabResultAdd.Name = "button_LabResultAdd"
        Me.button_LabResultAdd.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultAdd.TabIndex = 7
        Me.button_LabResultAdd.Text = "Add"
        '
        'button_LabResultRemove
        '
        Me.button_LabResultRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultRemove.Location = New System.Drawing.Point(577, 48)
        Me.button_LabResultRemove.Name = "button_LabResultRemove"
        Me.button_LabResultRemove.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultRemove.TabIndex = 6
        Me.button_LabResultRemove.Text = "Remove"
        '
        'button_LabResultUp
        '
        Me.button_LabResultUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultUp.Location = New System.Drawing.Point(577, 76)
        Me.button_LabResultUp.Name = "button_LabResultUp"
        Me.button_LabResultUp.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultUp.TabIndex = 5
        Me.button_LabResultUp.Text = "Up"
        '
        'grid_AdvancedLabTestResults
        '
        Me.grid_AdvancedLabTestResults.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_AdvancedLabTestResults.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_AdvancedLabTestResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid_AdvancedLabTestResults.ColumnInfo = resources.GetString("grid_AdvancedLabTestResults.ColumnInfo")
        Me.grid_AdvancedLabTestResults.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_AdvancedLabTestResults.Location = New System.Drawing.Point(8, 152)
        Me.grid_AdvancedLabTestResults.Name = "grid_AdvancedLabTestResults"
        Me.grid_AdvancedLabTestResults.Rows.Count = 4
        Me.grid_AdvancedLabTestResults.Rows.DefaultSize = 17
        Me.grid_AdvancedLabTestResults.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AdvancedLabTestResults.ShowCursor = True
        Me.grid_AdvancedLabTestResults.ShowSort = False
        Me.grid_AdvancedLabTestResults.Size = New System.Drawing.Size(557, 489)
        Me.grid_AdvancedLabTestResults.StyleInfo = resources.GetString("grid_AdvancedLabTestResults.StyleInfo")
        Me.grid_AdvancedLabTestResults.TabIndex = 2
        '
        'grid_AdvancedLabTests
        '
        Me.grid_AdvancedLabTests.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_AdvancedLabTests.AllowEditing = False
        Me.grid_AdvancedLabTests.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_AdvancedLabTests.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_AdvancedLabTests.ColumnInfo = resources.GetString("grid_AdvancedLabTests.ColumnInfo")
        Me.grid_AdvancedLabTests.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_AdvancedLabTests.Location = New System.Drawing.Point(8, 20)
        Me.grid_AdvancedLabTests.Name = "grid_AdvancedLabTests"
        Me.grid_AdvancedLabTests.Rows.Count = 4
        Me.grid_AdvancedLabTests.Rows.DefaultSize = 17
        Me.grid_AdvancedLabTests.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AdvancedLabTests.ShowCursor = True
        Me.grid_AdvancedLabTests.ShowSort = False
        Me.grid_AdvancedLabTests.Size = New System.Drawing.Size(557, 108)
        Me.grid_AdvancedLabTests.StyleInfo = resources.GetString("grid_AdvancedLabTests.StyleInfo")
        Me.grid_AdvancedLabTests.TabIndex = 1
        '
        'grdModel
        '
        Me.grdModel.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdModel.AllowEditing = False
        Me.grdModel.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdModel.AutoClipboard = True
        Me.grdModel.ColumnInfo = resources.GetString("grdModel.ColumnInfo")
        Me.grdModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdModel.Location = New System.Drawing.Point(0, 0)
        Me.grdModel.Name = "grdModel"
        Me.grdModel.Rows.Count = 4
        Me.grdModel.Rows.DefaultSize = 17
        Me.grdModel.Size = New System.Drawing.Size(663, 649)
        Me.grdModel.StyleInfo = resources.GetString("grdModel.StyleInfo")
        Me.grdModel.TabIndex = 3
        '
        'grid_LabResults
        '
        Me.grid_LabResults.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_LabResults.AllowEditing = False
        Me.grid_LabResults.ColumnInfo = "10,0,0,0,0,85,Columns:"
        Me.grid_LabResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_LabResults.Location = New System.Drawing.Point(0, 0)
        Me.grid_LabResults.Name = "grid_LabResults"
        Me.grid_LabResults.Rows.DefaultSize = 17
        Me.grid_LabResults.Size = New System.Drawing.Size(663, 649)
        Me.grid_LabResults.StyleInfo = resources.GetString("grid_LabResults.StyleInfo")
        Me.grid_LabResults.TabIndex = 5
        '
        'label_Comments
        '
        Me.label_Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_Comments.Location = New System.Drawing.Point(4, 4)
        Me.label_Comments.Name = "label_Comments"
        Me.label_Comments.Size = New System.Drawing.Size(645, 16)
        Me.label_Comments.TabIndex = 3
        Me.label_Comments.Text = "Comments (Note: only the first two lines will be printed due to report size cons" & _
            "traints)"
        '
        'text_Comments
        '
        Me.text_Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Comments.Location = New System.Drawing.Point(4, 20)
        Me.text_Comments.Multiline = True
        Me.text_Comments.Name = "text_Comments"
        Me.text_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.text_Comments.Size = New System.Drawing.Size(645, 32)
        Me.text_Comments.TabIndex = 2
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'ExplorerBar
        '
        Me.ExplorerBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.ExplorerBar.BackColor = System.Drawing.SystemColors.Control
        '
        '
        '
        Me.ExplorerBar.BackStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ExplorerBarBackground2
        Me.ExplorerBar.BackStyle.BackColorGradientAngle = 90
        Me.ExplorerBar.BackStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ExplorerBarBackground
        Me.ExplorerBar.BackStyle.Class = ""
        Me.ExplorerBar.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions, Me.ebgPrinting})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(665, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(144, 676)
        Me.ExplorerBar.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Office2007Mail
        Me.ExplorerBar.TabIndex = 5
        Me.ExplorerBar.Text = "ExplorerBar1"
        Me.ExplorerBar.ThemeAware = True
        '
        'ebgActions
        '
        Me.ebgActions.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgActions.BackStyle.BorderBottomWidth = 1
        Me.ebgActions.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgActions.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgActions.BackStyle.BorderLeftWidth = 1
        Me.ebgActions.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgActions.BackStyle.BorderRightWidth = 1
        Me.ebgActions.BackStyle.Class = ""
        Me.ebgActions.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgActions.Expanded = True
        Me.ebgActions.Name = "ebgActions"
        Me.ebgActions.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Office2007Mail
        Me.ebgActions.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Close, Me.button_Calculate})
        Me.ebgActions.Text = "Actions"
        '
        '
        '
        Me.ebgActions.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.TitleHotStyle.Class = ""
        Me.ebgActions.TitleHotStyle.CornerDiameter = 3
        Me.ebgActions.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.ebgActions.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.TitleStyle.Class = ""
        Me.ebgActions.TitleStyle.CornerDiameter = 3
        Me.ebgActions.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgActions.WordWrapSubItems = False
        '
        'button_Close
        '
        Me.button_Close.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Close.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Close.HotFontUnderline = True
        Me.button_Close.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Close.Icon = CType(resources.GetObject("button_Close.Icon"), System.Drawing.Icon)
        Me.button_Close.Name = "button_Close"
        Me.button_Close.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Close.Text = "Close"
        '
        'button_Calculate
        '
        Me.button_Calculate.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Calculate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Calculate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Calculate.HotFontUnderline = True
        Me.button_Calculate.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Calculate.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_Calculate.Icon = CType(resources.GetObject("button_Calculate.Icon"), System.Drawing.Icon)
        Me.button_Calculate.Name = "button_Calculate"
        Me.button_Calculate.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Calculate.Text = "Calculate"
        '
        'ebgPrinting
        '
        Me.ebgPrinting.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgPrinting.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgPrinting.BackStyle.BorderBottomWidth = 1
        Me.ebgPrinting.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgPrinting.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgPrinting.BackStyle.BorderLeftWidth = 1
        Me.ebgPrinting.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgPrinting.BackStyle.BorderRightWidth = 1
        Me.ebgPrinting.BackStyle.Class = ""
        Me.ebgPrinting.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgPrinting.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgPrinting.Expanded = True
        Me.ebgPrinting.Name = "ebgPrinting"
        Me.ebgPrinting.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Office2007Mail
        Me.ebgPrinting.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Preview, Me.button_Print, Me.button_Export, Me.button_Email})
        Me.ebgPrinting.Text = "Report Printing"
        '
        '
        '
        Me.ebgPrinting.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgPrinting.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgPrinting.TitleHotStyle.Class = ""
        Me.ebgPrinting.TitleHotStyle.CornerDiameter = 3
        Me.ebgPrinting.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgPrinting.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.ebgPrinting.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgPrinting.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgPrinting.TitleStyle.Class = ""
        Me.ebgPrinting.TitleStyle.CornerDiameter = 3
        Me.ebgPrinting.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgPrinting.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgPrinting.WordWrapSubItems = False
        '
        'button_Preview
        '
        Me.button_Preview.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Preview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Preview.HotFontUnderline = True
        Me.button_Preview.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Preview.Icon = CType(resources.GetObject("button_Preview.Icon"), System.Drawing.Icon)
        Me.button_Preview.Name = "button_Preview"
        Me.button_Preview.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Preview.Text = "Preview"
        '
        'button_Print
        '
        Me.button_Print.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Print.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Print.HotFontUnderline = True
        Me.button_Print.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Print.Icon = CType(resources.GetObject("button_Print.Icon"), System.Drawing.Icon)
        Me.button_Print.Name = "button_Print"
        Me.button_Print.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Print.Text = "Print"
        '
        'button_Export
        '
        Me.button_Export.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Export.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Export.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Export.HotFontUnderline = True
        Me.button_Export.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Export.Icon = CType(resources.GetObject("button_Export.Icon"), System.Drawing.Icon)
        Me.button_Export.Name = "button_Export"
        Me.button_Export.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Export.Text = "Export"
        '
        'button_Email
        '
        Me.button_Email.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Email.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Email.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Email.HotFontUnderline = True
        Me.button_Email.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Email.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_Email.Icon = CType(resources.GetObject("button_Email.Icon"), System.Drawing.Icon)
        Me.button_Email.Name = "button_Email"
        Me.button_Email.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Email.Text = "Email"
        '
        'TabControl_Main
        '
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel5)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel6)
        Me.TabControl_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 0
        Me.TabControl_Main.Size = New System.Drawing.Size(665, 676)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 6
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.MultiLine
        Me.TabControl_Main.Tabs.Add(Me.TabItem_General)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Model)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Advanced)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Outputs)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_LabResults)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Comments)
        Me.TabControl_Main.Text = "TabControl1"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.Panel2)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(665, 651)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem_Model
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.group_Manure)
        Me.Panel2.Controls.Add(Me.group_PastPaddockCrop)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(663, 649)
        Me.Panel2.TabIndex = 1
        '
        'TabItem_Model
        '
        Me.TabItem_Model.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Model.Name = "TabItem_Model"
        Me.TabItem_Model.Text = "Paddock details"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(665, 651)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem_General
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.group_Sample)
        Me.Panel1.Controls.Add(Me.group_Evaluation)
        Me.Panel1.Controls.Add(Me.group_Overrides)
        Me.Panel1.Controls.Add(Me.group_ProfileAssociated)
        Me.Panel1.Controls.Add(Me.combo_CottonCompactionFactor)
        Me.Panel1.Controls.Add(Me.label_CottonCompactionFactor)
        Me.Panel1.Controls.Add(Me.label_CottonCropType)
        Me.Panel1.Controls.Add(Me.combo_CottonCropType)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(663, 649)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.grdCalcRates)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 513)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(645, 118)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Calculated Rates"
        '
        'grdCalcRates
        '
        Me.grdCalcRates.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdCalcRates.AllowEditing = False
        Me.grdCalcRates.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdCalcRates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCalcRates.ColumnInfo = resources.GetString("grdCalcRates.ColumnInfo")
        Me.grdCalcRates.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grdCalcRates.Location = New System.Drawing.Point(4, 19)
        Me.grdCalcRates.Name = "grdCalcRates"
        Me.grdCalcRates.Rows.Count = 5
        Me.grdCalcRates.Rows.DefaultSize = 17
        Me.grdCalcRates.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdCalcRates.ShowCursor = True
        Me.grdCalcRates.ShowSort = False
        Me.grdCalcRates.Size = New System.Drawing.Size(637, 93)
        Me.grdCalcRates.StyleInfo = resources.GetString("grdCalcRates.StyleInfo")
        Me.grdCalcRates.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.text_BuildUpPeriod_K)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Location = New System.Drawing.Point(497, 285)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(151, 80)
        Me.GroupBox2.TabIndex = 66
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "K Parameter"
        '
        'text_BuildUpPeriod_K
        '
        Me.text_BuildUpPeriod_K.Location = New System.Drawing.Point(12, 42)
        Me.text_BuildUpPeriod_K.Name = "text_BuildUpPeriod_K"
        Me.text_BuildUpPeriod_K.Size = New System.Drawing.Size(101, 20)
        Me.text_BuildUpPeriod_K.TabIndex = 65
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(11, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 13)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "Build Up Period (yrs)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.text_BuildUpPeriod_P)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Location = New System.Drawing.Point(497, 194)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(151, 80)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "P Parameter"
        '
        'text_BuildUpPeriod_P
        '
        Me.text_BuildUpPeriod_P.Location = New System.Drawing.Point(12, 42)
        Me.text_BuildUpPeriod_P.Name = "text_BuildUpPeriod_P"
        Me.text_BuildUpPeriod_P.Size = New System.Drawing.Size(101, 20)
        Me.text_BuildUpPeriod_P.TabIndex = 65
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(11, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(102, 13)
        Me.Label26.TabIndex = 64
        Me.Label26.Text = "Build Up Period (yrs)"
        '
        'TabItem_General
        '
        Me.TabItem_General.AttachedControl = Me.TabControlPanel1
        Me.TabItem_General.Name = "TabItem_General"
        Me.TabItem_General.Text = "Input parameters"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(665, 651)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.Style.GradientAngle = 90
        Me.TabControlPanel4.TabIndex = 4
        Me.TabControlPanel4.TabItem = Me.TabItem_Outputs
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.grdModel)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(663, 649)
        Me.Panel4.TabIndex = 1
        '
        'TabItem_Outputs
        '
        Me.TabItem_Outputs.AttachedControl = Me.TabControlPanel4
        Me.TabItem_Outputs.Name = "TabItem_Outputs"
        Me.TabItem_Outputs.Text = "Output summary"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.Panel3)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(665, 651)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.TabItem_Advanced
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.grid_AdvancedLabTestResults)
        Me.Panel3.Controls.Add(Me.label_Associate)
        Me.Panel3.Controls.Add(Me.button_LabResultDown)
        Me.Panel3.Controls.Add(Me.button_LabResultAdd)
        Me.Panel3.Controls.Add(Me.button_LabResultRemove)
        Me.Panel3.Controls.Add(Me.button_LabResultUp)
        Me.Panel3.Controls.Add(Me.grid_AdvancedLabTests)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(663, 649)
        Me.Panel3.TabIndex = 1
        '
        'TabItem_Advanced
        '
        Me.TabItem_Advanced.AttachedControl = Me.TabControlPanel3
        Me.TabItem_Advanced.Name = "TabItem_Advanced"
        Me.TabItem_Advanced.Text = "Advanced"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.Panel5)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(665, 651)
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.Style.GradientAngle = 90
        Me.TabControlPanel5.TabIndex = 5
        Me.TabControlPanel5.TabItem = Me.TabItem_LabResults
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.grid_LabResults)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(1, 1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(663, 649)
        Me.Panel5.TabIndex = 1
        '
        'TabItem_LabResults
        '
        Me.TabItem_LabResults.AttachedControl = Me.TabControlPanel5
        Me.TabItem_LabResults.Name = "TabItem_LabResults"
        Me.TabItem_LabResults.Text = "Lab Results"
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.Panel6)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(665, 651)
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = 90
        Me.TabControlPanel6.TabIndex = 6
        Me.TabControlPanel6.TabItem = Me.TabItem_Comments
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.text_Comments)
        Me.Panel6.Controls.Add(Me.label_Comments)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(663, 649)
        Me.Panel6.TabIndex = 1
        '
        'TabItem_Comments
        '
        Me.TabItem_Comments.AttachedControl = Me.TabControlPanel6
        Me.TabItem_Comments.Name = "TabItem_Comments"
        Me.TabItem_Comments.Text = "Comments"
        '
        'frmEvalModelSMNPlanNCotton
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(809, 676)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "frmEvalModelSMNPlanNCotton"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Model: NPlanN Cotton"
        Me.group_Overrides.ResumeLayout(False)
        Me.group_Overrides.PerformLayout()
        Me.group_Sample.ResumeLayout(False)
        Me.group_Sample.PerformLayout()
        CType(Me.date_HarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_PlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_SampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_ProfileAssociated.ResumeLayout(False)
        CType(Me.grid_AssociatedProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_Evaluation.ResumeLayout(False)
        Me.group_Evaluation.PerformLayout()
        Me.group_PastPaddockCrop.ResumeLayout(False)
        Me.group_Manure.ResumeLayout(False)
        Me.group_Manure.PerformLayout()
        CType(Me.grid_AdvancedLabTestResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_AdvancedLabTests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_LabResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdCalcRates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.TabControlPanel6.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
