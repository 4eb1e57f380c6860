Partial Class frmEvalModelSMNPlanNGrain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalModelSMNPlanNGrain))
        Me.group_Overrides = New System.Windows.Forms.GroupBox
        Me.label_SoilTexture = New System.Windows.Forms.Label
        Me.text_SoilTexture = New System.Windows.Forms.TextBox
        Me.label_NonTestedOrganicC = New System.Windows.Forms.Label
        Me.text_NonTestedOrganicC = New System.Windows.Forms.TextBox
        Me.group_Sample = New System.Windows.Forms.GroupBox
        Me.text_TargetOilHigh = New System.Windows.Forms.TextBox
        Me.text_TargetOilLow = New System.Windows.Forms.TextBox
        Me.text_TargetOil = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.text_YieldVariance = New System.Windows.Forms.TextBox
        Me.chkVariance = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.text_DepthWeighting = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.text_OverrideNTransferEfficiencyHigh = New System.Windows.Forms.TextBox
        Me.text_TargetProteinHigh = New System.Windows.Forms.TextBox
        Me.text_TargetYieldHigh = New System.Windows.Forms.TextBox
        Me.text_OverrideNTransferEfficiencyLow = New System.Windows.Forms.TextBox
        Me.text_KRateModel = New System.Windows.Forms.TextBox
        Me.text_TargetYieldLow = New System.Windows.Forms.TextBox
        Me.label_OverrideNTransferEfficiency = New System.Windows.Forms.Label
        Me.text_OverrideNTransferEfficiency = New System.Windows.Forms.TextBox
        Me.date_HarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_PlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_SampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_HarvestDate = New System.Windows.Forms.Label
        Me.Label_PlantingDate = New System.Windows.Forms.Label
        Me.Label_SampleDate = New System.Windows.Forms.Label
        Me.button_Defaults = New System.Windows.Forms.Button
        Me.text_TargetProtein = New System.Windows.Forms.TextBox
        Me.label_TargetProtein = New System.Windows.Forms.Label
        Me.text_TargetYield = New System.Windows.Forms.TextBox
        Me.label_TargetYield = New System.Windows.Forms.Label
        Me.text_BulkDensity = New System.Windows.Forms.TextBox
        Me.label_BulkDensity = New System.Windows.Forms.Label
        Me.text_SampleDepthTo = New System.Windows.Forms.TextBox
        Me.text_SampleDepthFrom = New System.Windows.Forms.TextBox
        Me.label_Depth = New System.Windows.Forms.Label
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.combo_growthStage = New System.Windows.Forms.ComboBox
        Me.text_HarvestIndex = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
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
        Me.text_Comments_old = New System.Windows.Forms.TextBox
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ExplorerBar = New DevComponents.DotNetBar.ExplorerBar()
        Me.ebgActions = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.button_Close = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Calculate = New DevComponents.DotNetBar.ButtonItem()
        Me.ebgPrinting = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.button_Preview = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Print = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Export = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Email = New DevComponents.DotNetBar.ButtonItem()
        Me.TabControl_Main = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkInCropN = New System.Windows.Forms.CheckBox
        Me.TabItem_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.text_Comments5 = New System.Windows.Forms.RichTextBox
        Me.lblDepth5 = New System.Windows.Forms.Label
        Me.text_comments4 = New System.Windows.Forms.RichTextBox
        Me.text_comments3 = New System.Windows.Forms.RichTextBox
        Me.text_comments2 = New System.Windows.Forms.RichTextBox
        Me.text_comments = New System.Windows.Forms.RichTextBox
        Me.lblDepth4 = New System.Windows.Forms.Label
        Me.lblDepth3 = New System.Windows.Forms.Label
        Me.lblDepth2 = New System.Windows.Forms.Label
        Me.lblDepth1 = New System.Windows.Forms.Label
        Me.text_Comments4_old = New System.Windows.Forms.TextBox
        Me.text_Comments3_old = New System.Windows.Forms.TextBox
        Me.text_Comments2_old = New System.Windows.Forms.TextBox
        Me.TabItem_Comments = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabItem_LabResults = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TabItem_Outputs = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TabItem_Advanced = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabItem_Model = New DevComponents.DotNetBar.TabItem(Me.components)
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
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'group_Overrides
        '
        Me.group_Overrides.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Overrides.Controls.Add(Me.label_SoilTexture)
        Me.group_Overrides.Controls.Add(Me.text_SoilTexture)
        Me.group_Overrides.Controls.Add(Me.label_NonTestedOrganicC)
        Me.group_Overrides.Controls.Add(Me.text_NonTestedOrganicC)
        Me.group_Overrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Overrides.Location = New System.Drawing.Point(474, 88)
        Me.group_Overrides.Name = "group_Overrides"
        Me.group_Overrides.Size = New System.Drawing.Size(179, 74)
        Me.group_Overrides.TabIndex = 2
        Me.group_Overrides.TabStop = False
        Me.group_Overrides.Text = "Overrides"
        '
        'label_SoilTexture
        '
        Me.label_SoilTexture.AutoSize = True
        Me.label_SoilTexture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilTexture.Location = New System.Drawing.Point(4, 46)
        Me.label_SoilTexture.Name = "label_SoilTexture"
        Me.label_SoilTexture.Size = New System.Drawing.Size(63, 13)
        Me.label_SoilTexture.TabIndex = 4
        Me.label_SoilTexture.Text = "Soil Texture"
        '
        'text_SoilTexture
        '
        Me.text_SoilTexture.Location = New System.Drawing.Point(88, 42)
        Me.text_SoilTexture.Name = "text_SoilTexture"
        Me.text_SoilTexture.ReadOnly = True
        Me.text_SoilTexture.Size = New System.Drawing.Size(60, 20)
        Me.text_SoilTexture.TabIndex = 5
        '
        'label_NonTestedOrganicC
        '
        Me.label_NonTestedOrganicC.AutoSize = True
        Me.label_NonTestedOrganicC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_NonTestedOrganicC.Location = New System.Drawing.Point(4, 22)
        Me.label_NonTestedOrganicC.Name = "label_NonTestedOrganicC"
        Me.label_NonTestedOrganicC.Size = New System.Drawing.Size(78, 13)
        Me.label_NonTestedOrganicC.TabIndex = 2
        Me.label_NonTestedOrganicC.Text = "NonTested OC"
        '
        'text_NonTestedOrganicC
        '
        Me.text_NonTestedOrganicC.Location = New System.Drawing.Point(88, 18)
        Me.text_NonTestedOrganicC.Name = "text_NonTestedOrganicC"
        Me.text_NonTestedOrganicC.Size = New System.Drawing.Size(60, 20)
        Me.text_NonTestedOrganicC.TabIndex = 3
        '
        'group_Sample
        '
        Me.group_Sample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Sample.Controls.Add(Me.text_TargetOilHigh)
        Me.group_Sample.Controls.Add(Me.text_TargetOilLow)
        Me.group_Sample.Controls.Add(Me.text_TargetOil)
        Me.group_Sample.Controls.Add(Me.Label8)
        Me.group_Sample.Controls.Add(Me.text_YieldVariance)
        Me.group_Sample.Controls.Add(Me.chkVariance)
        Me.group_Sample.Controls.Add(Me.Label9)
        Me.group_Sample.Controls.Add(Me.text_DepthWeighting)
        Me.group_Sample.Controls.Add(Me.Label7)
        Me.group_Sample.Controls.Add(Me.Label4)
        Me.group_Sample.Controls.Add(Me.Label3)
        Me.group_Sample.Controls.Add(Me.Label2)
        Me.group_Sample.Controls.Add(Me.text_OverrideNTransferEfficiencyHigh)
        Me.group_Sample.Controls.Add(Me.text_TargetProteinHigh)
        Me.group_Sample.Controls.Add(Me.text_TargetYieldHigh)
        Me.group_Sample.Controls.Add(Me.text_OverrideNTransferEfficiencyLow)
        Me.group_Sample.Controls.Add(Me.text_KRateModel)
        Me.group_Sample.Controls.Add(Me.text_TargetYieldLow)
        Me.group_Sample.Controls.Add(Me.label_OverrideNTransferEfficiency)
        Me.group_Sample.Controls.Add(Me.text_OverrideNTransferEfficiency)
        Me.group_Sample.Controls.Add(Me.date_HarvestDate)
        Me.group_Sample.Controls.Add(Me.date_PlantingDate)
        Me.group_Sample.Controls.Add(Me.date_SampleDate)
        Me.group_Sample.Controls.Add(Me.Label_HarvestDate)
        Me.group_Sample.Controls.Add(Me.Label_PlantingDate)
        Me.group_Sample.Controls.Add(Me.Label_SampleDate)
        Me.group_Sample.Controls.Add(Me.button_Defaults)
        Me.group_Sample.Controls.Add(Me.text_TargetProtein)
        Me.group_Sample.Controls.Add(Me.label_TargetProtein)
        Me.group_Sample.Controls.Add(Me.text_TargetYield)
        Me.group_Sample.Controls.Add(Me.label_TargetYield)
        Me.group_Sample.Controls.Add(Me.text_BulkDensity)
        Me.group_Sample.Controls.Add(Me.label_BulkDensity)
        Me.group_Sample.Controls.Add(Me.text_SampleDepthTo)
        Me.group_Sample.Controls.Add(Me.text_SampleDepthFrom)
        Me.group_Sample.Controls.Add(Me.label_Depth)
        Me.group_Sample.Controls.Add(Me.ShapeContainer1)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(8, 88)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(460, 212)
        Me.group_Sample.TabIndex = 1
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "Sample Details"
        '
        'text_TargetOilHigh
        '
        Me.text_TargetOilHigh.Location = New System.Drawing.Point(380, 129)
        Me.text_TargetOilHigh.Name = "text_TargetOilHigh"
        Me.text_TargetOilHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetOilHigh.TabIndex = 38
        '
        'text_TargetOilLow
        '
        Me.text_TargetOilLow.Location = New System.Drawing.Point(252, 129)
        Me.text_TargetOilLow.Name = "text_TargetOilLow"
        Me.text_TargetOilLow.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetOilLow.TabIndex = 36
        '
        'text_TargetOil
        '
        Me.text_TargetOil.Location = New System.Drawing.Point(316, 129)
        Me.text_TargetOil.Name = "text_TargetOil"
        Me.text_TargetOil.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetOil.TabIndex = 37
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(172, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Target Oil"
        '
        'text_YieldVariance
        '
        Me.text_YieldVariance.Enabled = False
        Me.text_YieldVariance.Location = New System.Drawing.Point(402, 178)
        Me.text_YieldVariance.Name = "text_YieldVariance"
        Me.text_YieldVariance.Size = New System.Drawing.Size(38, 20)
        Me.text_YieldVariance.TabIndex = 34
        '
        'chkVariance
        '
        Me.chkVariance.AutoSize = True
        Me.chkVariance.Location = New System.Drawing.Point(290, 181)
        Me.chkVariance.Name = "chkVariance"
        Me.chkVariance.Size = New System.Drawing.Size(111, 17)
        Me.chkVariance.TabIndex = 33
        Me.chkVariance.Text = "Yield Variance (%)"
        Me.chkVariance.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(8, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Depth To"
        '
        'text_DepthWeighting
        '
        Me.text_DepthWeighting.Location = New System.Drawing.Point(96, 133)
        Me.text_DepthWeighting.Name = "text_DepthWeighting"
        Me.text_DepthWeighting.Size = New System.Drawing.Size(60, 20)
        Me.text_DepthWeighting.TabIndex = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 137)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Depth Weighting"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(393, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "High"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(322, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Expected"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(269, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Low"
        '
        'text_OverrideNTransferEfficiencyHigh
        '
        Me.text_OverrideNTransferEfficiencyHigh.Location = New System.Drawing.Point(380, 151)
        Me.text_OverrideNTransferEfficiencyHigh.Name = "text_OverrideNTransferEfficiencyHigh"
        Me.text_OverrideNTransferEfficiencyHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiencyHigh.TabIndex = 27
        '
        'text_TargetProteinHigh
        '
        Me.text_TargetProteinHigh.Location = New System.Drawing.Point(380, 107)
        Me.text_TargetProteinHigh.Name = "text_TargetProteinHigh"
        Me.text_TargetProteinHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetProteinHigh.TabIndex = 24
        '
        'text_TargetYieldHigh
        '
        Me.text_TargetYieldHigh.Location = New System.Drawing.Point(380, 85)
        Me.text_TargetYieldHigh.Name = "text_TargetYieldHigh"
        Me.text_TargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetYieldHigh.TabIndex = 21
        '
        'text_OverrideNTransferEfficiencyLow
        '
        Me.text_OverrideNTransferEfficiencyLow.Location = New System.Drawing.Point(252, 151)
        Me.text_OverrideNTransferEfficiencyLow.Name = "text_OverrideNTransferEfficiencyLow"
        Me.text_OverrideNTransferEfficiencyLow.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiencyLow.TabIndex = 25
        '
        'text_KRateModel
        '
        Me.text_KRateModel.Location = New System.Drawing.Point(252, 107)
        Me.text_KRateModel.Name = "text_KRateModel"
        Me.text_KRateModel.Size = New System.Drawing.Size(60, 20)
        Me.text_KRateModel.TabIndex = 22
        '
        'text_TargetYieldLow
        '
        Me.text_TargetYieldLow.Location = New System.Drawing.Point(252, 85)
        Me.text_TargetYieldLow.Name = "text_TargetYieldLow"
        Me.text_TargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetYieldLow.TabIndex = 18
        '
        'label_OverrideNTransferEfficiency
        '
        Me.label_OverrideNTransferEfficiency.AutoSize = True
        Me.label_OverrideNTransferEfficiency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_OverrideNTransferEfficiency.Location = New System.Drawing.Point(172, 156)
        Me.label_OverrideNTransferEfficiency.Name = "label_OverrideNTransferEfficiency"
        Me.label_OverrideNTransferEfficiency.Size = New System.Drawing.Size(83, 13)
        Me.label_OverrideNTransferEfficiency.TabIndex = 16
        Me.label_OverrideNTransferEfficiency.Text = "Override NTE %"
        '
        'text_OverrideNTransferEfficiency
        '
        Me.text_OverrideNTransferEfficiency.Location = New System.Drawing.Point(316, 151)
        Me.text_OverrideNTransferEfficiency.Name = "text_OverrideNTransferEfficiency"
        Me.text_OverrideNTransferEfficiency.Size = New System.Drawing.Size(60, 20)
        Me.text_OverrideNTransferEfficiency.TabIndex = 26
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
        Me.date_HarvestDate.Location = New System.Drawing.Point(96, 40)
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
        '
        '
        '
        Me.date_HarvestDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        Me.date_HarvestDate.Size = New System.Drawing.Size(132, 20)
        Me.date_HarvestDate.TabIndex = 5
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
        Me.date_PlantingDate.Location = New System.Drawing.Point(312, 15)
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
        '
        '
        '
        Me.date_PlantingDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        Me.date_PlantingDate.Size = New System.Drawing.Size(132, 20)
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
        Me.date_SampleDate.Location = New System.Drawing.Point(96, 15)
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
        '
        '
        '
        Me.date_SampleDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        Me.date_SampleDate.Size = New System.Drawing.Size(132, 20)
        Me.date_SampleDate.TabIndex = 1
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
        Me.Label_PlantingDate.Location = New System.Drawing.Point(236, 19)
        Me.Label_PlantingDate.Name = "Label_PlantingDate"
        Me.Label_PlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_PlantingDate.TabIndex = 2
        Me.Label_PlantingDate.Text = "Planting Date"
        '
        'Label_SampleDate
        '
        Me.Label_SampleDate.AutoSize = True
        Me.Label_SampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_SampleDate.Location = New System.Drawing.Point(8, 19)
        Me.Label_SampleDate.Name = "Label_SampleDate"
        Me.Label_SampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_SampleDate.TabIndex = 0
        Me.Label_SampleDate.Text = "Sample Date"
        '
        'button_Defaults
        '
        Me.button_Defaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Defaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Defaults.Location = New System.Drawing.Point(19, 160)
        Me.button_Defaults.Name = "button_Defaults"
        Me.button_Defaults.Size = New System.Drawing.Size(68, 23)
        Me.button_Defaults.TabIndex = 15
        Me.button_Defaults.Text = "Defaults"
        Me.button_Defaults.Visible = False
        '
        'text_TargetProtein
        '
        Me.text_TargetProtein.Location = New System.Drawing.Point(316, 107)
        Me.text_TargetProtein.Name = "text_TargetProtein"
        Me.text_TargetProtein.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetProtein.TabIndex = 23
        '
        'label_TargetProtein
        '
        Me.label_TargetProtein.AutoSize = True
        Me.label_TargetProtein.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_TargetProtein.Location = New System.Drawing.Point(172, 112)
        Me.label_TargetProtein.Name = "label_TargetProtein"
        Me.label_TargetProtein.Size = New System.Drawing.Size(74, 13)
        Me.label_TargetProtein.TabIndex = 13
        Me.label_TargetProtein.Text = "Target Protein"
        '
        'text_TargetYield
        '
        Me.text_TargetYield.Location = New System.Drawing.Point(316, 85)
        Me.text_TargetYield.Name = "text_TargetYield"
        Me.text_TargetYield.Size = New System.Drawing.Size(60, 20)
        Me.text_TargetYield.TabIndex = 19
        '
        'label_TargetYield
        '
        Me.label_TargetYield.AutoSize = True
        Me.label_TargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_TargetYield.Location = New System.Drawing.Point(172, 89)
        Me.label_TargetYield.Name = "label_TargetYield"
        Me.label_TargetYield.Size = New System.Drawing.Size(64, 13)
        Me.label_TargetYield.TabIndex = 11
        Me.label_TargetYield.Text = "Target Yield"
        '
        'text_BulkDensity
        '
        Me.text_BulkDensity.Location = New System.Drawing.Point(96, 110)
        Me.text_BulkDensity.Name = "text_BulkDensity"
        Me.text_BulkDensity.Size = New System.Drawing.Size(60, 20)
        Me.text_BulkDensity.TabIndex = 10
        '
        'label_BulkDensity
        '
        Me.label_BulkDensity.AutoSize = True
        Me.label_BulkDensity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_BulkDensity.Location = New System.Drawing.Point(8, 115)
        Me.label_BulkDensity.Name = "label_BulkDensity"
        Me.label_BulkDensity.Size = New System.Drawing.Size(66, 13)
        Me.label_BulkDensity.TabIndex = 9
        Me.label_BulkDensity.Text = "Bulk Density"
        '
        'text_SampleDepthTo
        '
        Me.text_SampleDepthTo.Location = New System.Drawing.Point(96, 87)
        Me.text_SampleDepthTo.Name = "text_SampleDepthTo"
        Me.text_SampleDepthTo.Size = New System.Drawing.Size(60, 20)
        Me.text_SampleDepthTo.TabIndex = 8
        '
        'text_SampleDepthFrom
        '
        Me.text_SampleDepthFrom.Location = New System.Drawing.Point(96, 64)
        Me.text_SampleDepthFrom.Name = "text_SampleDepthFrom"
        Me.text_SampleDepthFrom.Size = New System.Drawing.Size(60, 20)
        Me.text_SampleDepthFrom.TabIndex = 7
        '
        'label_Depth
        '
        Me.label_Depth.AutoSize = True
        Me.label_Depth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Depth.Location = New System.Drawing.Point(8, 68)
        Me.label_Depth.Name = "label_Depth"
        Me.label_Depth.Size = New System.Drawing.Size(62, 13)
        Me.label_Depth.TabIndex = 6
        Me.label_Depth.Text = "Depth From"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(454, 193)
        Me.ShapeContainer1.TabIndex = 32
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Location = New System.Drawing.Point(162, 49)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(279, 141)
        '
        'combo_growthStage
        '
        Me.combo_growthStage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_growthStage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_growthStage.Location = New System.Drawing.Point(8, 24)
        Me.combo_growthStage.Name = "combo_growthStage"
        Me.combo_growthStage.Size = New System.Drawing.Size(162, 21)
        Me.combo_growthStage.TabIndex = 5
        '
        'text_HarvestIndex
        '
        Me.text_HarvestIndex.Location = New System.Drawing.Point(124, 37)
        Me.text_HarvestIndex.Name = "text_HarvestIndex"
        Me.text_HarvestIndex.Size = New System.Drawing.Size(46, 20)
        Me.text_HarvestIndex.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Harvest Index Avg (%)"
        '
        'group_ProfileAssociated
        '
        Me.group_ProfileAssociated.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_ProfileAssociated.Controls.Add(Me.grid_AssociatedProfile)
        Me.group_ProfileAssociated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_ProfileAssociated.Location = New System.Drawing.Point(8, 306)
        Me.group_ProfileAssociated.Name = "group_ProfileAssociated"
        Me.group_ProfileAssociated.Size = New System.Drawing.Size(645, 134)
        Me.group_ProfileAssociated.TabIndex = 3
        Me.group_ProfileAssociated.TabStop = False
        Me.group_ProfileAssociated.Text = "Associated Sample Profile Details"
        '
        'grid_AssociatedProfile
        '
        Me.grid_AssociatedProfile.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_AssociatedProfile.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_AssociatedProfile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_AssociatedProfile.ColumnInfo = resources.GetString("grid_AssociatedProfile.ColumnInfo")
        Me.grid_AssociatedProfile.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_AssociatedProfile.Location = New System.Drawing.Point(4, 15)
        Me.grid_AssociatedProfile.Name = "grid_AssociatedProfile"
        Me.grid_AssociatedProfile.Rows.Count = 6
        Me.grid_AssociatedProfile.Rows.DefaultSize = 17
        Me.grid_AssociatedProfile.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AssociatedProfile.ShowCursor = True
        Me.grid_AssociatedProfile.ShowSort = False
        Me.grid_AssociatedProfile.Size = New System.Drawing.Size(637, 107)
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
        Me.group_Evaluation.Location = New System.Drawing.Point(8, 8)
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
        '
        'combo_PUm3PastPaddockCropID
        '
        Me.combo_PUm3PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3PastPaddockCropID.Location = New System.Drawing.Point(96, 68)
        Me.combo_PUm3PastPaddockCropID.Name = "combo_PUm3PastPaddockCropID"
        Me.combo_PUm3PastPaddockCropID.Size = New System.Drawing.Size(541, 21)
        Me.combo_PUm3PastPaddockCropID.TabIndex = 5
        '
        'label_PUm3PastPaddockCropID
        '
        Me.label_PUm3PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3PastPaddockCropID.Location = New System.Drawing.Point(12, 71)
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
        Me.combo_PUm2PastPaddockCropID.Location = New System.Drawing.Point(96, 44)
        Me.combo_PUm2PastPaddockCropID.Name = "combo_PUm2PastPaddockCropID"
        Me.combo_PUm2PastPaddockCropID.Size = New System.Drawing.Size(541, 21)
        Me.combo_PUm2PastPaddockCropID.TabIndex = 3
        '
        'label_PUm2PastPaddockCropID
        '
        Me.label_PUm2PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2PastPaddockCropID.Location = New System.Drawing.Point(12, 49)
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
        Me.combo_PUm1PastPaddockCropID.Location = New System.Drawing.Point(96, 20)
        Me.combo_PUm1PastPaddockCropID.Name = "combo_PUm1PastPaddockCropID"
        Me.combo_PUm1PastPaddockCropID.Size = New System.Drawing.Size(541, 21)
        Me.combo_PUm1PastPaddockCropID.TabIndex = 1
        '
        'label_PUm1PastPaddockCropID
        '
        Me.label_PUm1PastPaddockCropID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1PastPaddockCropID.Location = New System.Drawing.Point(12, 23)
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
        Me.text_PUm3ManureRate.Location = New System.Drawing.Point(569, 84)
        Me.text_PUm3ManureRate.Name = "text_PUm3ManureRate"
        Me.text_PUm3ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm3ManureRate.TabIndex = 14
        '
        'text_PUm2ManureRate
        '
        Me.text_PUm2ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm2ManureRate.Location = New System.Drawing.Point(569, 60)
        Me.text_PUm2ManureRate.Name = "text_PUm2ManureRate"
        Me.text_PUm2ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm2ManureRate.TabIndex = 10
        '
        'text_PUm1ManureRate
        '
        Me.text_PUm1ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm1ManureRate.Location = New System.Drawing.Point(569, 36)
        Me.text_PUm1ManureRate.Name = "text_PUm1ManureRate"
        Me.text_PUm1ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm1ManureRate.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(566, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Rate (t/ha)"
        '
        'label_ManureApplication
        '
        Me.label_ManureApplication.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_ManureApplication.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureApplication.Location = New System.Drawing.Point(367, 16)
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
        Me.combo_PUm4ManureApplicationID.Location = New System.Drawing.Point(369, 108)
        Me.combo_PUm4ManureApplicationID.Name = "combo_PUm4ManureApplicationID"
        Me.combo_PUm4ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm4ManureApplicationID.TabIndex = 17
        '
        'combo_PUm3ManureApplicationID
        '
        Me.combo_PUm3ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureApplicationID.Location = New System.Drawing.Point(369, 84)
        Me.combo_PUm3ManureApplicationID.Name = "combo_PUm3ManureApplicationID"
        Me.combo_PUm3ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm3ManureApplicationID.TabIndex = 13
        '
        'combo_PUm2ManureApplicationID
        '
        Me.combo_PUm2ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureApplicationID.Location = New System.Drawing.Point(369, 60)
        Me.combo_PUm2ManureApplicationID.Name = "combo_PUm2ManureApplicationID"
        Me.combo_PUm2ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm2ManureApplicationID.TabIndex = 9
        '
        'combo_PUm1ManureApplicationID
        '
        Me.combo_PUm1ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureApplicationID.Location = New System.Drawing.Point(369, 36)
        Me.combo_PUm1ManureApplicationID.Name = "combo_PUm1ManureApplicationID"
        Me.combo_PUm1ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm1ManureApplicationID.TabIndex = 5
        '
        'combo_PUm4ManureTypeID
        '
        Me.combo_PUm4ManureTypeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm4ManureTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm4ManureTypeID.Location = New System.Drawing.Point(96, 108)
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
        Me.combo_PUm3ManureTypeID.Location = New System.Drawing.Point(96, 84)
        Me.combo_PUm3ManureTypeID.Name = "combo_PUm3ManureTypeID"
        Me.combo_PUm3ManureTypeID.Size = New System.Drawing.Size(265, 21)
        Me.combo_PUm3ManureTypeID.TabIndex = 12
        '
        'label_PUm3ManureTypeID
        '
        Me.label_PUm3ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm3ManureTypeID.Location = New System.Drawing.Point(12, 87)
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
        Me.combo_PUm2ManureTypeID.Size = New System.Drawing.Size(265, 21)
        Me.combo_PUm2ManureTypeID.TabIndex = 8
        '
        'label_PUm2ManureTypeID
        '
        Me.label_PUm2ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm2ManureTypeID.Location = New System.Drawing.Point(12, 63)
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
        Me.combo_PUm1ManureTypeID.Size = New System.Drawing.Size(265, 21)
        Me.combo_PUm1ManureTypeID.TabIndex = 4
        '
        'label_PUm1ManureTypeID
        '
        Me.label_PUm1ManureTypeID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PUm1ManureTypeID.Location = New System.Drawing.Point(12, 39)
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
        Me.label_Associate.Location = New System.Drawing.Point(8, 4)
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
        Me.grid_AdvancedLabTestResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_AdvancedLabTestResults.ColumnInfo = resources.GetString("grid_AdvancedLabTestResults.ColumnInfo")
        Me.grid_AdvancedLabTestResults.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_AdvancedLabTestResults.Location = New System.Drawing.Point(8, 156)
        Me.grid_AdvancedLabTestResults.Name = "grid_AdvancedLabTestResults"
        Me.grid_AdvancedLabTestResults.Rows.Count = 4
        Me.grid_AdvancedLabTestResults.Rows.DefaultSize = 17
        Me.grid_AdvancedLabTestResults.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AdvancedLabTestResults.ShowCursor = True
        Me.grid_AdvancedLabTestResults.ShowSort = False
        Me.grid_AdvancedLabTestResults.Size = New System.Drawing.Size(557, 290)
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
        Me.grid_AdvancedLabTests.Location = New System.Drawing.Point(8, 24)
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
        Me.grdModel.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdModel.AutoClipboard = True
        Me.grdModel.ColumnInfo = resources.GetString("grdModel.ColumnInfo")
        Me.grdModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdModel.Location = New System.Drawing.Point(0, 0)
        Me.grdModel.Name = "grdModel"
        Me.grdModel.Rows.Count = 4
        Me.grdModel.Rows.DefaultSize = 17
        Me.grdModel.Size = New System.Drawing.Size(663, 451)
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
        Me.grid_LabResults.Size = New System.Drawing.Size(663, 451)
        Me.grid_LabResults.StyleInfo = resources.GetString("grid_LabResults.StyleInfo")
        Me.grid_LabResults.TabIndex = 5
        '
        'label_Comments
        '
        Me.label_Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_Comments.Location = New System.Drawing.Point(5, 8)
        Me.label_Comments.Name = "label_Comments"
        Me.label_Comments.Size = New System.Drawing.Size(645, 16)
        Me.label_Comments.TabIndex = 1
        Me.label_Comments.Text = "Comments "
        '
        'text_Comments_old
        '
        Me.text_Comments_old.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Comments_old.Location = New System.Drawing.Point(7, 402)
        Me.text_Comments_old.Multiline = True
        Me.text_Comments_old.Name = "text_Comments_old"
        Me.text_Comments_old.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.text_Comments_old.Size = New System.Drawing.Size(136, 19)
        Me.text_Comments_old.TabIndex = 0
        Me.text_Comments_old.Visible = False
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'ExplorerBar
        '
        '
        '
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
        Me.ExplorerBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions, Me.ebgPrinting})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(665, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(144, 478)
        Me.ExplorerBar.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Office2007ButtonItemDockedBar
        Me.ExplorerBar.TabIndex = 5
        Me.ExplorerBar.Text = "ExplorerBar1"
        Me.ExplorerBar.ThemeAware = True
        '
        'ebgActions
        '
        '
        '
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
        Me.ebgActions.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Office2007ButtonItemDockedBar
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
        Me.button_Calculate.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.[Image]
        Me.button_Calculate.Icon = CType(resources.GetObject("button_Calculate.Icon"), System.Drawing.Icon)
        Me.button_Calculate.Name = "button_Calculate"
        Me.button_Calculate.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Calculate.Text = "Calculate"
        '
        'ebgPrinting
        '
        '
        '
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
        Me.ebgPrinting.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.Office2007ButtonItemDockedBar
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
        Me.button_Email.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.[Image]
        Me.button_Email.Icon = CType(resources.GetObject("button_Email.Icon"), System.Drawing.Icon)
        Me.button_Email.Name = "button_Email"
        Me.button_Email.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Email.Text = "Email"
        '
        'TabControl_Main
        '
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel6)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel5)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 0
        Me.TabControl_Main.Size = New System.Drawing.Size(665, 478)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007
        Me.TabControl_Main.TabIndex = 6
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.TabItem_General)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Model)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Advanced)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Outputs)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_LabResults)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Comments)
        Me.TabControl_Main.Text = "TabControl1"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(665, 453)
        '
        '
        '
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
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.group_Overrides)
        Me.Panel1.Controls.Add(Me.group_ProfileAssociated)
        Me.Panel1.Controls.Add(Me.group_Sample)
        Me.Panel1.Controls.Add(Me.group_Evaluation)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(663, 451)
        Me.Panel1.TabIndex = 7
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.combo_growthStage)
        Me.GroupBox2.Location = New System.Drawing.Point(474, 238)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(177, 62)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Growth Stage"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkInCropN)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.text_HarvestIndex)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(474, 168)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(178, 68)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "In-Crop N"
        '
        'chkInCropN
        '
        Me.chkInCropN.AutoSize = True
        Me.chkInCropN.Location = New System.Drawing.Point(9, 21)
        Me.chkInCropN.Name = "chkInCropN"
        Me.chkInCropN.Size = New System.Drawing.Size(77, 17)
        Me.chkInCropN.TabIndex = 30
        Me.chkInCropN.Text = "In-Crop N?"
        Me.chkInCropN.UseVisualStyleBackColor = True
        '
        'TabItem_General
        '
        Me.TabItem_General.AttachedControl = Me.TabControlPanel1
        Me.TabItem_General.Name = "TabItem_General"
        Me.TabItem_General.Text = "Input parameters"
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.Panel6)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(665, 453)
        '
        '
        '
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
        Me.Panel6.Controls.Add(Me.text_Comments5)
        Me.Panel6.Controls.Add(Me.lblDepth5)
        Me.Panel6.Controls.Add(Me.text_comments4)
        Me.Panel6.Controls.Add(Me.text_comments3)
        Me.Panel6.Controls.Add(Me.text_comments2)
        Me.Panel6.Controls.Add(Me.text_comments)
        Me.Panel6.Controls.Add(Me.lblDepth4)
        Me.Panel6.Controls.Add(Me.lblDepth3)
        Me.Panel6.Controls.Add(Me.lblDepth2)
        Me.Panel6.Controls.Add(Me.lblDepth1)
        Me.Panel6.Controls.Add(Me.text_Comments4_old)
        Me.Panel6.Controls.Add(Me.text_Comments3_old)
        Me.Panel6.Controls.Add(Me.text_Comments2_old)
        Me.Panel6.Controls.Add(Me.label_Comments)
        Me.Panel6.Controls.Add(Me.text_Comments_old)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(663, 451)
        Me.Panel6.TabIndex = 12
        '
        'text_Comments5
        '
        Me.text_Comments5.Location = New System.Drawing.Point(8, 358)
        Me.text_Comments5.Name = "text_Comments5"
        Me.text_Comments5.Size = New System.Drawing.Size(635, 53)
        Me.text_Comments5.TabIndex = 14
        Me.text_Comments5.Text = ""
        Me.text_Comments5.Visible = False
        '
        'lblDepth5
        '
        Me.lblDepth5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepth5.Location = New System.Drawing.Point(5, 339)
        Me.lblDepth5.Name = "lblDepth5"
        Me.lblDepth5.Size = New System.Drawing.Size(645, 16)
        Me.lblDepth5.TabIndex = 13
        Me.lblDepth5.Text = "lblDepth5"
        Me.lblDepth5.Visible = False
        '
        'text_comments4
        '
        Me.text_comments4.Location = New System.Drawing.Point(8, 274)
        Me.text_comments4.Name = "text_comments4"
        Me.text_comments4.Size = New System.Drawing.Size(635, 53)
        Me.text_comments4.TabIndex = 12
        Me.text_comments4.Text = ""
        Me.text_comments4.Visible = False
        '
        'text_comments3
        '
        Me.text_comments3.Location = New System.Drawing.Point(7, 194)
        Me.text_comments3.Name = "text_comments3"
        Me.text_comments3.Size = New System.Drawing.Size(635, 53)
        Me.text_comments3.TabIndex = 11
        Me.text_comments3.Text = ""
        Me.text_comments3.Visible = False
        '
        'text_comments2
        '
        Me.text_comments2.Location = New System.Drawing.Point(7, 119)
        Me.text_comments2.Name = "text_comments2"
        Me.text_comments2.Size = New System.Drawing.Size(635, 53)
        Me.text_comments2.TabIndex = 10
        Me.text_comments2.Text = ""
        Me.text_comments2.Visible = False
        '
        'text_comments
        '
        Me.text_comments.Location = New System.Drawing.Point(7, 46)
        Me.text_comments.Name = "text_comments"
        Me.text_comments.Size = New System.Drawing.Size(635, 53)
        Me.text_comments.TabIndex = 9
        Me.text_comments.Text = ""
        '
        'lblDepth4
        '
        Me.lblDepth4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepth4.Location = New System.Drawing.Point(5, 255)
        Me.lblDepth4.Name = "lblDepth4"
        Me.lblDepth4.Size = New System.Drawing.Size(645, 16)
        Me.lblDepth4.TabIndex = 8
        Me.lblDepth4.Text = "lblDepth4"
        Me.lblDepth4.Visible = False
        '
        'lblDepth3
        '
        Me.lblDepth3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepth3.Location = New System.Drawing.Point(5, 175)
        Me.lblDepth3.Name = "lblDepth3"
        Me.lblDepth3.Size = New System.Drawing.Size(645, 16)
        Me.lblDepth3.TabIndex = 7
        Me.lblDepth3.Text = "lblDepth3"
        Me.lblDepth3.Visible = False
        '
        'lblDepth2
        '
        Me.lblDepth2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepth2.Location = New System.Drawing.Point(5, 104)
        Me.lblDepth2.Name = "lblDepth2"
        Me.lblDepth2.Size = New System.Drawing.Size(645, 16)
        Me.lblDepth2.TabIndex = 6
        Me.lblDepth2.Text = "lblDepth2"
        Me.lblDepth2.Visible = False
        '
        'lblDepth1
        '
        Me.lblDepth1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepth1.Location = New System.Drawing.Point(5, 29)
        Me.lblDepth1.Name = "lblDepth1"
        Me.lblDepth1.Size = New System.Drawing.Size(645, 16)
        Me.lblDepth1.TabIndex = 5
        Me.lblDepth1.Text = "lblDepth1"
        '
        'text_Comments4_old
        '
        Me.text_Comments4_old.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Comments4_old.Location = New System.Drawing.Point(401, 402)
        Me.text_Comments4_old.Multiline = True
        Me.text_Comments4_old.Name = "text_Comments4_old"
        Me.text_Comments4_old.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.text_Comments4_old.Size = New System.Drawing.Size(88, 16)
        Me.text_Comments4_old.TabIndex = 4
        Me.text_Comments4_old.Visible = False
        '
        'text_Comments3_old
        '
        Me.text_Comments3_old.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Comments3_old.Location = New System.Drawing.Point(277, 405)
        Me.text_Comments3_old.Multiline = True
        Me.text_Comments3_old.Name = "text_Comments3_old"
        Me.text_Comments3_old.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.text_Comments3_old.Size = New System.Drawing.Size(126, 16)
        Me.text_Comments3_old.TabIndex = 3
        Me.text_Comments3_old.Visible = False
        '
        'text_Comments2_old
        '
        Me.text_Comments2_old.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Comments2_old.Location = New System.Drawing.Point(141, 402)
        Me.text_Comments2_old.Multiline = True
        Me.text_Comments2_old.Name = "text_Comments2_old"
        Me.text_Comments2_old.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.text_Comments2_old.Size = New System.Drawing.Size(138, 17)
        Me.text_Comments2_old.TabIndex = 2
        Me.text_Comments2_old.Visible = False
        '
        'TabItem_Comments
        '
        Me.TabItem_Comments.AttachedControl = Me.TabControlPanel6
        Me.TabItem_Comments.Name = "TabItem_Comments"
        Me.TabItem_Comments.Text = "Comments"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.Panel5)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(665, 453)
        '
        '
        '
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
        Me.Panel5.Size = New System.Drawing.Size(663, 451)
        Me.Panel5.TabIndex = 11
        '
        'TabItem_LabResults
        '
        Me.TabItem_LabResults.AttachedControl = Me.TabControlPanel5
        Me.TabItem_LabResults.Name = "TabItem_LabResults"
        Me.TabItem_LabResults.Text = "Lab Results"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(665, 453)
        '
        '
        '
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
        Me.Panel4.Size = New System.Drawing.Size(663, 451)
        Me.Panel4.TabIndex = 10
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
        Me.TabControlPanel3.Size = New System.Drawing.Size(665, 453)
        '
        '
        '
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
        Me.Panel3.Controls.Add(Me.label_Associate)
        Me.Panel3.Controls.Add(Me.button_LabResultDown)
        Me.Panel3.Controls.Add(Me.button_LabResultAdd)
        Me.Panel3.Controls.Add(Me.button_LabResultRemove)
        Me.Panel3.Controls.Add(Me.button_LabResultUp)
        Me.Panel3.Controls.Add(Me.grid_AdvancedLabTests)
        Me.Panel3.Controls.Add(Me.grid_AdvancedLabTestResults)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(663, 451)
        Me.Panel3.TabIndex = 9
        '
        'TabItem_Advanced
        '
        Me.TabItem_Advanced.AttachedControl = Me.TabControlPanel3
        Me.TabItem_Advanced.Name = "TabItem_Advanced"
        Me.TabItem_Advanced.Text = "Advanced"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.Panel2)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(665, 453)
        '
        '
        '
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
        Me.Panel2.Size = New System.Drawing.Size(663, 451)
        Me.Panel2.TabIndex = 8
        '
        'TabItem_Model
        '
        Me.TabItem_Model.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Model.Name = "TabItem_Model"
        Me.TabItem_Model.Text = "Paddock details"
        '
        'frmEvalModelSMNPlanNGrain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(809, 478)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "frmEvalModelSMNPlanNGrain"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Model: NPlanN Grain"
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
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
