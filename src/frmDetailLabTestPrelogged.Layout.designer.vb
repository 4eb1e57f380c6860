Partial Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailLabTestPrelogged))
        Me.text_Description = New System.Windows.Forms.TextBox
        Me.label_Description = New System.Windows.Forms.Label
        Me.button_Cancel = New System.Windows.Forms.Button
        Me.button_Ok = New System.Windows.Forms.Button
        Me.text_Barcode = New System.Windows.Forms.TextBox
        Me.label_Barcode = New System.Windows.Forms.Label
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.combo_PUm1PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm1PastPaddockCropID = New System.Windows.Forms.Label
        Me.group_PastPaddockCrop = New System.Windows.Forms.GroupBox
        Me.combo_PUm3PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm3PastPaddockCropID = New System.Windows.Forms.Label
        Me.combo_PUm2PastPaddockCropID = New System.Windows.Forms.ComboBox
        Me.label_PUm2PastPaddockCropID = New System.Windows.Forms.Label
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
        Me.button_EvaluationSelect = New System.Windows.Forms.Button
        Me.group_Evaluation = New System.Windows.Forms.GroupBox
        Me.text_Location = New System.Windows.Forms.TextBox
        Me.button_LocationSelect = New System.Windows.Forms.Button
        Me.combo_LocationSoil = New System.Windows.Forms.ComboBox
        Me.label_SoilType = New System.Windows.Forms.Label
        Me.label_Location = New System.Windows.Forms.Label
        Me.text_Evaluation = New System.Windows.Forms.TextBox
        Me.label_Evaluation = New System.Windows.Forms.Label
        Me.group_FarmPaddock = New System.Windows.Forms.GroupBox
        Me.button_SeasonYearSelection = New DevComponents.DotNetBar.ButtonX
        Me.combo_SoilTexture = New System.Windows.Forms.ComboBox
        Me.label_SoilTexture = New System.Windows.Forms.Label
        Me.button_FarmPaddockAdd = New System.Windows.Forms.Button
        Me.text_GrowingSeasonYear = New System.Windows.Forms.TextBox
        Me.combo_GrowingSeasonSeason = New System.Windows.Forms.ComboBox
        Me.label_GrowingSeason = New System.Windows.Forms.Label
        Me.text_Paddock = New System.Windows.Forms.TextBox
        Me.label_Paddock = New System.Windows.Forms.Label
        Me.text_Farm = New System.Windows.Forms.TextBox
        Me.label_Farm = New System.Windows.Forms.Label
        Me.text_Organisation = New System.Windows.Forms.TextBox
        Me.label_Organisation = New System.Windows.Forms.Label
        Me.combo_PaddockSection = New System.Windows.Forms.ComboBox
        Me.label_PaddockSection = New System.Windows.Forms.Label
        Me.button_FarmPaddockSelect = New System.Windows.Forms.Button
        Me.group_GrainProfileAssociated = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.button_GrainDown = New DevComponents.DotNetBar.ButtonX
        Me.button_GrainUp = New DevComponents.DotNetBar.ButtonX
        Me.grid_GrainAssociatedProfile = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.group_GrainSample = New System.Windows.Forms.GroupBox
        Me.date_GrainPlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_GrainHarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_GrainSampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_GrainHarvestDate = New System.Windows.Forms.Label
        Me.Label_GrainPlantingDate = New System.Windows.Forms.Label
        Me.Label_GrainSampleDate = New System.Windows.Forms.Label
        Me.button_GrainDefaults = New System.Windows.Forms.Button
        Me.text_GrainTargetProtein = New System.Windows.Forms.TextBox
        Me.label_GrainTargetProtein = New System.Windows.Forms.Label
        Me.text_GrainTargetYield = New System.Windows.Forms.TextBox
        Me.label_GrainTargetYield = New System.Windows.Forms.Label
        Me.text_GrainBulkDensity = New System.Windows.Forms.TextBox
        Me.label_GrainBulkDensity = New System.Windows.Forms.Label
        Me.text_GrainSampleDepthTo = New System.Windows.Forms.TextBox
        Me.text_GrainSampleDepthFrom = New System.Windows.Forms.TextBox
        Me.label_GrainDepth = New System.Windows.Forms.Label
        Me.group_CottonProfileAssociated = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.button_CottonDown = New DevComponents.DotNetBar.ButtonX
        Me.button_CottonUp = New DevComponents.DotNetBar.ButtonX
        Me.grid_CottonAssociatedProfile = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.group_CottonSample = New System.Windows.Forms.GroupBox
        Me.date_CottonPlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_CottonHarvestDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_CottonSampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.combo_CottonCompactionFactor = New System.Windows.Forms.ComboBox
        Me.combo_CottonCropType = New System.Windows.Forms.ComboBox
        Me.text_cottonNAppliedPostplant = New System.Windows.Forms.TextBox
        Me.label_cottonNAppliedPostplant = New System.Windows.Forms.Label
        Me.text_cottonNAppliedPreplant = New System.Windows.Forms.TextBox
        Me.label_cottonNAppliedPreplant = New System.Windows.Forms.Label
        Me.label_CottonCropType = New System.Windows.Forms.Label
        Me.label_CottonCompactionFactor = New System.Windows.Forms.Label
        Me.Label_CottonHarvestDate = New System.Windows.Forms.Label
        Me.Label_CottonPlantingDate = New System.Windows.Forms.Label
        Me.Label_CottonSampleDate = New System.Windows.Forms.Label
        Me.button_CottonDefaults = New System.Windows.Forms.Button
        Me.text_CottonTargetYield = New System.Windows.Forms.TextBox
        Me.label_CottonTargetYield = New System.Windows.Forms.Label
        Me.text_CottonBulkDensity = New System.Windows.Forms.TextBox
        Me.label_CottonBulkDensity = New System.Windows.Forms.Label
        Me.text_CottonSampleDepthTo = New System.Windows.Forms.TextBox
        Me.text_CottonSampleDepthFrom = New System.Windows.Forms.TextBox
        Me.label_CottonDepth = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.label_Associate = New System.Windows.Forms.Label
        Me.button_LabResultDown = New System.Windows.Forms.Button
        Me.button_LabResultAdd = New System.Windows.Forms.Button
        Me.button_LabResultRemove = New System.Windows.Forms.Button
        Me.button_LabResultUp = New System.Windows.Forms.Button
        Me.grid_AdvancedLabTestResults = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grid_AdvancedLabTests = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.label_BarcodeMatch = New System.Windows.Forms.Label
        Me.tab_Main = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel6 = New System.Windows.Forms.Panel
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
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.group_GPSLabTest = New System.Windows.Forms.GroupBox
        Me.label_Format = New System.Windows.Forms.Label
        Me.text_Format = New System.Windows.Forms.TextBox
        Me.label_Grid = New System.Windows.Forms.Label
        Me.text_Grid = New System.Windows.Forms.TextBox
        Me.label_Datum = New System.Windows.Forms.Label
        Me.text_Datum = New System.Windows.Forms.TextBox
        Me.label_EastingNorthingZone = New System.Windows.Forms.Label
        Me.text_EastingNorthingZone = New System.Windows.Forms.TextBox
        Me.label_LongitudeGPS = New System.Windows.Forms.Label
        Me.text_LongitudeGPS = New System.Windows.Forms.TextBox
        Me.label_LatitudeGPS = New System.Windows.Forms.Label
        Me.text_LatitudeGPS = New System.Windows.Forms.TextBox
        Me.label_TypicalYield = New System.Windows.Forms.Label
        Me.group_LabResults = New System.Windows.Forms.GroupBox
        Me.text_SampleDepthTo = New System.Windows.Forms.TextBox
        Me.text_SampleDepthFrom = New System.Windows.Forms.TextBox
        Me.label_SampleDepth = New System.Windows.Forms.Label
        Me.TabItem_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabItem_Grain = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TabItem_Cotton = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TabItem_Model = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabItem_Advanced = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.txtPurchaseOrderNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboLaboratory = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboProduct = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.date_SampleDateTime = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_PastPaddockCrop.SuspendLayout()
        Me.group_Manure.SuspendLayout()
        Me.group_Evaluation.SuspendLayout()
        Me.group_FarmPaddock.SuspendLayout()
        Me.group_GrainProfileAssociated.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.grid_GrainAssociatedProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_GrainSample.SuspendLayout()
        CType(Me.date_GrainPlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_GrainHarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_GrainSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_CottonProfileAssociated.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.grid_CottonAssociatedProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_CottonSample.SuspendLayout()
        CType(Me.date_CottonPlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_CottonHarvestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_CottonSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_AdvancedLabTestResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_AdvancedLabTests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tab_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Main.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.group_Overrides.SuspendLayout()
        Me.group_Sample.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.group_GPSLabTest.SuspendLayout()
        Me.group_LabResults.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.date_SampleDateTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'text_Description
        '
        Me.text_Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Description.Location = New System.Drawing.Point(118, 4)
        Me.text_Description.Name = "text_Description"
        Me.text_Description.Size = New System.Drawing.Size(538, 20)
        Me.text_Description.TabIndex = 1
        '
        'label_Description
        '
        Me.label_Description.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Description.Location = New System.Drawing.Point(8, 4)
        Me.label_Description.Name = "label_Description"
        Me.label_Description.Size = New System.Drawing.Size(88, 20)
        Me.label_Description.TabIndex = 0
        Me.label_Description.Text = "Description"
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Cancel.Location = New System.Drawing.Point(672, 40)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 24
        Me.button_Cancel.Text = "&Cancel"
        '
        'button_Ok
        '
        Me.button_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Ok.Location = New System.Drawing.Point(672, 8)
        Me.button_Ok.Name = "button_Ok"
        Me.button_Ok.Size = New System.Drawing.Size(75, 23)
        Me.button_Ok.TabIndex = 23
        Me.button_Ok.Text = "&OK"
        '
        'text_Barcode
        '
        Me.text_Barcode.Location = New System.Drawing.Point(118, 28)
        Me.text_Barcode.Name = "text_Barcode"
        Me.text_Barcode.Size = New System.Drawing.Size(154, 20)
        Me.text_Barcode.TabIndex = 3
        '
        'label_Barcode
        '
        Me.label_Barcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Barcode.Location = New System.Drawing.Point(8, 28)
        Me.label_Barcode.Name = "label_Barcode"
        Me.label_Barcode.Size = New System.Drawing.Size(88, 20)
        Me.label_Barcode.TabIndex = 2
        Me.label_Barcode.Text = "Barcode"
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'combo_PUm1PastPaddockCropID
        '
        Me.combo_PUm1PastPaddockCropID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1PastPaddockCropID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1PastPaddockCropID.Location = New System.Drawing.Point(96, 16)
        Me.combo_PUm1PastPaddockCropID.Name = "combo_PUm1PastPaddockCropID"
        Me.combo_PUm1PastPaddockCropID.Size = New System.Drawing.Size(524, 21)
        Me.combo_PUm1PastPaddockCropID.TabIndex = 1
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
        Me.group_PastPaddockCrop.Location = New System.Drawing.Point(4, 4)
        Me.group_PastPaddockCrop.Name = "group_PastPaddockCrop"
        Me.group_PastPaddockCrop.Size = New System.Drawing.Size(628, 96)
        Me.group_PastPaddockCrop.TabIndex = 10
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
        Me.combo_PUm3PastPaddockCropID.Size = New System.Drawing.Size(524, 21)
        Me.combo_PUm3PastPaddockCropID.TabIndex = 5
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
        Me.combo_PUm2PastPaddockCropID.Size = New System.Drawing.Size(524, 21)
        Me.combo_PUm2PastPaddockCropID.TabIndex = 3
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
        Me.group_Manure.Location = New System.Drawing.Point(4, 108)
        Me.group_Manure.Name = "group_Manure"
        Me.group_Manure.Size = New System.Drawing.Size(628, 140)
        Me.group_Manure.TabIndex = 11
        Me.group_Manure.TabStop = False
        Me.group_Manure.Text = "Manure History"
        '
        'text_PUm4ManureRate
        '
        Me.text_PUm4ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm4ManureRate.Location = New System.Drawing.Point(552, 108)
        Me.text_PUm4ManureRate.Name = "text_PUm4ManureRate"
        Me.text_PUm4ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm4ManureRate.TabIndex = 18
        '
        'text_PUm3ManureRate
        '
        Me.text_PUm3ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm3ManureRate.Location = New System.Drawing.Point(552, 83)
        Me.text_PUm3ManureRate.Name = "text_PUm3ManureRate"
        Me.text_PUm3ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm3ManureRate.TabIndex = 14
        '
        'text_PUm2ManureRate
        '
        Me.text_PUm2ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm2ManureRate.Location = New System.Drawing.Point(552, 59)
        Me.text_PUm2ManureRate.Name = "text_PUm2ManureRate"
        Me.text_PUm2ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm2ManureRate.TabIndex = 10
        '
        'text_PUm1ManureRate
        '
        Me.text_PUm1ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm1ManureRate.Location = New System.Drawing.Point(552, 35)
        Me.text_PUm1ManureRate.Name = "text_PUm1ManureRate"
        Me.text_PUm1ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm1ManureRate.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(552, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Rate (kg)"
        '
        'label_ManureApplication
        '
        Me.label_ManureApplication.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_ManureApplication.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureApplication.Location = New System.Drawing.Point(352, 16)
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
        Me.combo_PUm4ManureApplicationID.Location = New System.Drawing.Point(352, 108)
        Me.combo_PUm4ManureApplicationID.Name = "combo_PUm4ManureApplicationID"
        Me.combo_PUm4ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm4ManureApplicationID.TabIndex = 17
        '
        'combo_PUm3ManureApplicationID
        '
        Me.combo_PUm3ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureApplicationID.Location = New System.Drawing.Point(352, 84)
        Me.combo_PUm3ManureApplicationID.Name = "combo_PUm3ManureApplicationID"
        Me.combo_PUm3ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm3ManureApplicationID.TabIndex = 13
        '
        'combo_PUm2ManureApplicationID
        '
        Me.combo_PUm2ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureApplicationID.Location = New System.Drawing.Point(352, 60)
        Me.combo_PUm2ManureApplicationID.Name = "combo_PUm2ManureApplicationID"
        Me.combo_PUm2ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm2ManureApplicationID.TabIndex = 9
        '
        'combo_PUm1ManureApplicationID
        '
        Me.combo_PUm1ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureApplicationID.Location = New System.Drawing.Point(352, 36)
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
        Me.combo_PUm4ManureTypeID.Size = New System.Drawing.Size(248, 21)
        Me.combo_PUm4ManureTypeID.TabIndex = 16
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
        Me.combo_PUm3ManureTypeID.Size = New System.Drawing.Size(248, 21)
        Me.combo_PUm3ManureTypeID.TabIndex = 12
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
        Me.combo_PUm2ManureTypeID.Size = New System.Drawing.Size(248, 21)
        Me.combo_PUm2ManureTypeID.TabIndex = 8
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
        Me.combo_PUm1ManureTypeID.Size = New System.Drawing.Size(248, 21)
        Me.combo_PUm1ManureTypeID.TabIndex = 4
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
        'button_EvaluationSelect
        '
        Me.button_EvaluationSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_EvaluationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_EvaluationSelect.Location = New System.Drawing.Point(472, 176)
        Me.button_EvaluationSelect.Name = "button_EvaluationSelect"
        Me.button_EvaluationSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_EvaluationSelect.TabIndex = 15
        Me.button_EvaluationSelect.Text = "Select"
        '
        'group_Evaluation
        '
        Me.group_Evaluation.Controls.Add(Me.text_Location)
        Me.group_Evaluation.Controls.Add(Me.button_LocationSelect)
        Me.group_Evaluation.Controls.Add(Me.combo_LocationSoil)
        Me.group_Evaluation.Controls.Add(Me.label_SoilType)
        Me.group_Evaluation.Controls.Add(Me.label_Location)
        Me.group_Evaluation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Evaluation.Location = New System.Drawing.Point(4, 200)
        Me.group_Evaluation.Name = "group_Evaluation"
        Me.group_Evaluation.Size = New System.Drawing.Size(372, 72)
        Me.group_Evaluation.TabIndex = 19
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
        Me.text_Location.Size = New System.Drawing.Size(188, 20)
        Me.text_Location.TabIndex = 16
        '
        'button_LocationSelect
        '
        Me.button_LocationSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LocationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LocationSelect.Location = New System.Drawing.Point(288, 18)
        Me.button_LocationSelect.Name = "button_LocationSelect"
        Me.button_LocationSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_LocationSelect.TabIndex = 17
        Me.button_LocationSelect.Text = "Select"
        '
        'combo_LocationSoil
        '
        Me.combo_LocationSoil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_LocationSoil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_LocationSoil.Location = New System.Drawing.Point(96, 42)
        Me.combo_LocationSoil.Name = "combo_LocationSoil"
        Me.combo_LocationSoil.Size = New System.Drawing.Size(188, 21)
        Me.combo_LocationSoil.TabIndex = 18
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
        Me.text_Evaluation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Evaluation.Location = New System.Drawing.Point(100, 176)
        Me.text_Evaluation.Name = "text_Evaluation"
        Me.text_Evaluation.ReadOnly = True
        Me.text_Evaluation.Size = New System.Drawing.Size(368, 20)
        Me.text_Evaluation.TabIndex = 14
        '
        'label_Evaluation
        '
        Me.label_Evaluation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Evaluation.Location = New System.Drawing.Point(12, 176)
        Me.label_Evaluation.Name = "label_Evaluation"
        Me.label_Evaluation.Size = New System.Drawing.Size(88, 20)
        Me.label_Evaluation.TabIndex = 0
        Me.label_Evaluation.Text = "Evaluation"
        '
        'group_FarmPaddock
        '
        Me.group_FarmPaddock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_FarmPaddock.Controls.Add(Me.button_SeasonYearSelection)
        Me.group_FarmPaddock.Controls.Add(Me.combo_SoilTexture)
        Me.group_FarmPaddock.Controls.Add(Me.label_SoilTexture)
        Me.group_FarmPaddock.Controls.Add(Me.button_FarmPaddockAdd)
        Me.group_FarmPaddock.Controls.Add(Me.text_GrowingSeasonYear)
        Me.group_FarmPaddock.Controls.Add(Me.combo_GrowingSeasonSeason)
        Me.group_FarmPaddock.Controls.Add(Me.label_GrowingSeason)
        Me.group_FarmPaddock.Controls.Add(Me.text_Paddock)
        Me.group_FarmPaddock.Controls.Add(Me.label_Paddock)
        Me.group_FarmPaddock.Controls.Add(Me.text_Farm)
        Me.group_FarmPaddock.Controls.Add(Me.label_Farm)
        Me.group_FarmPaddock.Controls.Add(Me.text_Organisation)
        Me.group_FarmPaddock.Controls.Add(Me.label_Organisation)
        Me.group_FarmPaddock.Controls.Add(Me.combo_PaddockSection)
        Me.group_FarmPaddock.Controls.Add(Me.label_PaddockSection)
        Me.group_FarmPaddock.Controls.Add(Me.button_FarmPaddockSelect)
        Me.group_FarmPaddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_FarmPaddock.Location = New System.Drawing.Point(4, 4)
        Me.group_FarmPaddock.Name = "group_FarmPaddock"
        Me.group_FarmPaddock.Size = New System.Drawing.Size(632, 168)
        Me.group_FarmPaddock.TabIndex = 13
        Me.group_FarmPaddock.TabStop = False
        Me.group_FarmPaddock.Text = "Farm/Paddock Details"
        '
        'button_SeasonYearSelection
        '
        Me.button_SeasonYearSelection.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_SeasonYearSelection.AutoSize = True
        Me.button_SeasonYearSelection.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_SeasonYearSelection.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_SeasonYearSelection.Image = CType(resources.GetObject("button_SeasonYearSelection.Image"), System.Drawing.Image)
        Me.button_SeasonYearSelection.Location = New System.Drawing.Point(320, 87)
        Me.button_SeasonYearSelection.Name = "button_SeasonYearSelection"
        Me.button_SeasonYearSelection.Size = New System.Drawing.Size(25, 22)
        Me.button_SeasonYearSelection.TabIndex = 17
        '
        'combo_SoilTexture
        '
        Me.combo_SoilTexture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_SoilTexture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_SoilTexture.Location = New System.Drawing.Point(96, 140)
        Me.combo_SoilTexture.Name = "combo_SoilTexture"
        Me.combo_SoilTexture.Size = New System.Drawing.Size(448, 21)
        Me.combo_SoilTexture.TabIndex = 13
        '
        'label_SoilTexture
        '
        Me.label_SoilTexture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SoilTexture.Location = New System.Drawing.Point(8, 143)
        Me.label_SoilTexture.Name = "label_SoilTexture"
        Me.label_SoilTexture.Size = New System.Drawing.Size(88, 24)
        Me.label_SoilTexture.TabIndex = 15
        Me.label_SoilTexture.Text = "Soil Texture"
        '
        'button_FarmPaddockAdd
        '
        Me.button_FarmPaddockAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_FarmPaddockAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_FarmPaddockAdd.Location = New System.Drawing.Point(548, 62)
        Me.button_FarmPaddockAdd.Name = "button_FarmPaddockAdd"
        Me.button_FarmPaddockAdd.Size = New System.Drawing.Size(75, 23)
        Me.button_FarmPaddockAdd.TabIndex = 11
        Me.button_FarmPaddockAdd.Text = "Add"
        '
        'text_GrowingSeasonYear
        '
        Me.text_GrowingSeasonYear.Location = New System.Drawing.Point(96, 88)
        Me.text_GrowingSeasonYear.Name = "text_GrowingSeasonYear"
        Me.text_GrowingSeasonYear.Size = New System.Drawing.Size(80, 20)
        Me.text_GrowingSeasonYear.TabIndex = 12
        '
        'combo_GrowingSeasonSeason
        '
        Me.combo_GrowingSeasonSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_GrowingSeasonSeason.ItemHeight = 13
        Me.combo_GrowingSeasonSeason.Location = New System.Drawing.Point(184, 88)
        Me.combo_GrowingSeasonSeason.Name = "combo_GrowingSeasonSeason"
        Me.combo_GrowingSeasonSeason.Size = New System.Drawing.Size(132, 21)
        Me.combo_GrowingSeasonSeason.TabIndex = 13
        '
        'label_GrowingSeason
        '
        Me.label_GrowingSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrowingSeason.Location = New System.Drawing.Point(8, 88)
        Me.label_GrowingSeason.Name = "label_GrowingSeason"
        Me.label_GrowingSeason.Size = New System.Drawing.Size(88, 20)
        Me.label_GrowingSeason.TabIndex = 8
        Me.label_GrowingSeason.Text = "Growing Season"
        '
        'text_Paddock
        '
        Me.text_Paddock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Paddock.Location = New System.Drawing.Point(96, 62)
        Me.text_Paddock.Name = "text_Paddock"
        Me.text_Paddock.ReadOnly = True
        Me.text_Paddock.Size = New System.Drawing.Size(448, 20)
        Me.text_Paddock.TabIndex = 10
        '
        'label_Paddock
        '
        Me.label_Paddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Paddock.Location = New System.Drawing.Point(8, 64)
        Me.label_Paddock.Name = "label_Paddock"
        Me.label_Paddock.Size = New System.Drawing.Size(88, 20)
        Me.label_Paddock.TabIndex = 4
        Me.label_Paddock.Text = "Paddock"
        '
        'text_Farm
        '
        Me.text_Farm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Farm.Location = New System.Drawing.Point(96, 38)
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.ReadOnly = True
        Me.text_Farm.Size = New System.Drawing.Size(448, 20)
        Me.text_Farm.TabIndex = 9
        '
        'label_Farm
        '
        Me.label_Farm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Farm.Location = New System.Drawing.Point(8, 40)
        Me.label_Farm.Name = "label_Farm"
        Me.label_Farm.Size = New System.Drawing.Size(88, 20)
        Me.label_Farm.TabIndex = 2
        Me.label_Farm.Text = "Farm"
        '
        'text_Organisation
        '
        Me.text_Organisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Organisation.Location = New System.Drawing.Point(96, 14)
        Me.text_Organisation.Name = "text_Organisation"
        Me.text_Organisation.ReadOnly = True
        Me.text_Organisation.Size = New System.Drawing.Size(448, 20)
        Me.text_Organisation.TabIndex = 7
        '
        'label_Organisation
        '
        Me.label_Organisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Organisation.Location = New System.Drawing.Point(8, 16)
        Me.label_Organisation.Name = "label_Organisation"
        Me.label_Organisation.Size = New System.Drawing.Size(88, 20)
        Me.label_Organisation.TabIndex = 0
        Me.label_Organisation.Text = "Trading Name"
        '
        'combo_PaddockSection
        '
        Me.combo_PaddockSection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PaddockSection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PaddockSection.Location = New System.Drawing.Point(96, 112)
        Me.combo_PaddockSection.Name = "combo_PaddockSection"
        Me.combo_PaddockSection.Size = New System.Drawing.Size(448, 21)
        Me.combo_PaddockSection.TabIndex = 12
        '
        'label_PaddockSection
        '
        Me.label_PaddockSection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_PaddockSection.Location = New System.Drawing.Point(8, 115)
        Me.label_PaddockSection.Name = "label_PaddockSection"
        Me.label_PaddockSection.Size = New System.Drawing.Size(88, 24)
        Me.label_PaddockSection.TabIndex = 11
        Me.label_PaddockSection.Text = "Paddock Section"
        '
        'button_FarmPaddockSelect
        '
        Me.button_FarmPaddockSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_FarmPaddockSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_FarmPaddockSelect.Location = New System.Drawing.Point(548, 14)
        Me.button_FarmPaddockSelect.Name = "button_FarmPaddockSelect"
        Me.button_FarmPaddockSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_FarmPaddockSelect.TabIndex = 8
        Me.button_FarmPaddockSelect.Text = "Select"
        '
        'group_GrainProfileAssociated
        '
        Me.group_GrainProfileAssociated.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_GrainProfileAssociated.Controls.Add(Me.TableLayoutPanel1)
        Me.group_GrainProfileAssociated.Controls.Add(Me.grid_GrainAssociatedProfile)
        Me.group_GrainProfileAssociated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_GrainProfileAssociated.Location = New System.Drawing.Point(4, 130)
        Me.group_GrainProfileAssociated.Name = "group_GrainProfileAssociated"
        Me.group_GrainProfileAssociated.Size = New System.Drawing.Size(628, 100)
        Me.group_GrainProfileAssociated.TabIndex = 5
        Me.group_GrainProfileAssociated.TabStop = False
        Me.group_GrainProfileAssociated.Text = "Associated Sample Profile Details"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.button_GrainDown, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.button_GrainUp, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(586, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(37, 77)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'button_GrainDown
        '
        Me.button_GrainDown.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_GrainDown.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.button_GrainDown.AutoSize = True
        Me.button_GrainDown.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_GrainDown.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.button_GrainDown.Image = CType(resources.GetObject("button_GrainDown.Image"), System.Drawing.Image)
        Me.button_GrainDown.Location = New System.Drawing.Point(6, 41)
        Me.button_GrainDown.Name = "button_GrainDown"
        Me.button_GrainDown.Size = New System.Drawing.Size(25, 22)
        Me.button_GrainDown.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.button_GrainDown.TabIndex = 6
        '
        'button_GrainUp
        '
        Me.button_GrainUp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_GrainUp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.button_GrainUp.AutoSize = True
        Me.button_GrainUp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_GrainUp.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.button_GrainUp.Image = CType(resources.GetObject("button_GrainUp.Image"), System.Drawing.Image)
        Me.button_GrainUp.Location = New System.Drawing.Point(6, 13)
        Me.button_GrainUp.Name = "button_GrainUp"
        Me.button_GrainUp.Size = New System.Drawing.Size(25, 22)
        Me.button_GrainUp.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.button_GrainUp.TabIndex = 5
        '
        'grid_GrainAssociatedProfile
        '
        Me.grid_GrainAssociatedProfile.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_GrainAssociatedProfile.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_GrainAssociatedProfile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_GrainAssociatedProfile.ColumnInfo = resources.GetString("grid_GrainAssociatedProfile.ColumnInfo")
        Me.grid_GrainAssociatedProfile.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_GrainAssociatedProfile.Location = New System.Drawing.Point(4, 19)
        Me.grid_GrainAssociatedProfile.Name = "grid_GrainAssociatedProfile"
        Me.grid_GrainAssociatedProfile.Rows.Count = 4
        Me.grid_GrainAssociatedProfile.Rows.DefaultSize = 17
        Me.grid_GrainAssociatedProfile.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_GrainAssociatedProfile.ShowCursor = True
        Me.grid_GrainAssociatedProfile.ShowSort = False
        Me.grid_GrainAssociatedProfile.Size = New System.Drawing.Size(576, 77)
        Me.grid_GrainAssociatedProfile.StyleInfo = resources.GetString("grid_GrainAssociatedProfile.StyleInfo")
        Me.grid_GrainAssociatedProfile.TabIndex = 0
        '
        'group_GrainSample
        '
        Me.group_GrainSample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_GrainSample.Controls.Add(Me.date_GrainPlantingDate)
        Me.group_GrainSample.Controls.Add(Me.date_GrainHarvestDate)
        Me.group_GrainSample.Controls.Add(Me.date_GrainSampleDate)
        Me.group_GrainSample.Controls.Add(Me.Label_GrainHarvestDate)
        Me.group_GrainSample.Controls.Add(Me.Label_GrainPlantingDate)
        Me.group_GrainSample.Controls.Add(Me.Label_GrainSampleDate)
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
        Me.group_GrainSample.Location = New System.Drawing.Point(4, 4)
        Me.group_GrainSample.Name = "group_GrainSample"
        Me.group_GrainSample.Size = New System.Drawing.Size(628, 116)
        Me.group_GrainSample.TabIndex = 4
        Me.group_GrainSample.TabStop = False
        Me.group_GrainSample.Text = "Sample Details"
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
        Me.date_GrainPlantingDate.Location = New System.Drawing.Point(316, 16)
        '
        '
        '
        Me.date_GrainPlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainPlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainPlantingDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        '
        '
        '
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
        Me.date_GrainHarvestDate.Location = New System.Drawing.Point(96, 40)
        '
        '
        '
        Me.date_GrainHarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainHarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainHarvestDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        '
        '
        '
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
        '
        'date_GrainSampleDate
        '
        '
        '
        '
        Me.date_GrainSampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_GrainSampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.ButtonClear.Visible = True
        Me.date_GrainSampleDate.ButtonDropDown.Visible = True
        Me.date_GrainSampleDate.Location = New System.Drawing.Point(96, 16)
        '
        '
        '
        Me.date_GrainSampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_GrainSampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_GrainSampleDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        '
        '
        '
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
        '
        'Label_GrainHarvestDate
        '
        Me.Label_GrainHarvestDate.AutoSize = True
        Me.Label_GrainHarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainHarvestDate.Location = New System.Drawing.Point(8, 44)
        Me.Label_GrainHarvestDate.Name = "Label_GrainHarvestDate"
        Me.Label_GrainHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_GrainHarvestDate.TabIndex = 4
        Me.Label_GrainHarvestDate.Text = "Harvest Date"
        '
        'Label_GrainPlantingDate
        '
        Me.Label_GrainPlantingDate.AutoSize = True
        Me.Label_GrainPlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainPlantingDate.Location = New System.Drawing.Point(236, 20)
        Me.Label_GrainPlantingDate.Name = "Label_GrainPlantingDate"
        Me.Label_GrainPlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_GrainPlantingDate.TabIndex = 2
        Me.Label_GrainPlantingDate.Text = "Planting Date"
        '
        'Label_GrainSampleDate
        '
        Me.Label_GrainSampleDate.AutoSize = True
        Me.Label_GrainSampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainSampleDate.Location = New System.Drawing.Point(8, 20)
        Me.Label_GrainSampleDate.Name = "Label_GrainSampleDate"
        Me.Label_GrainSampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_GrainSampleDate.TabIndex = 0
        Me.Label_GrainSampleDate.Text = "Sample Date"
        '
        'button_GrainDefaults
        '
        Me.button_GrainDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_GrainDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_GrainDefaults.Location = New System.Drawing.Point(548, 15)
        Me.button_GrainDefaults.Name = "button_GrainDefaults"
        Me.button_GrainDefaults.Size = New System.Drawing.Size(75, 23)
        Me.button_GrainDefaults.TabIndex = 15
        Me.button_GrainDefaults.Text = "Defaults"
        '
        'text_GrainTargetProtein
        '
        Me.text_GrainTargetProtein.Location = New System.Drawing.Point(256, 88)
        Me.text_GrainTargetProtein.Name = "text_GrainTargetProtein"
        Me.text_GrainTargetProtein.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetProtein.TabIndex = 14
        '
        'label_GrainTargetProtein
        '
        Me.label_GrainTargetProtein.AutoSize = True
        Me.label_GrainTargetProtein.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetProtein.Location = New System.Drawing.Point(168, 92)
        Me.label_GrainTargetProtein.Name = "label_GrainTargetProtein"
        Me.label_GrainTargetProtein.Size = New System.Drawing.Size(74, 13)
        Me.label_GrainTargetProtein.TabIndex = 13
        Me.label_GrainTargetProtein.Text = "Target Protein"
        '
        'text_GrainTargetYield
        '
        Me.text_GrainTargetYield.Location = New System.Drawing.Point(96, 88)
        Me.text_GrainTargetYield.Name = "text_GrainTargetYield"
        Me.text_GrainTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainTargetYield.TabIndex = 12
        '
        'label_GrainTargetYield
        '
        Me.label_GrainTargetYield.AutoSize = True
        Me.label_GrainTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetYield.Location = New System.Drawing.Point(8, 92)
        Me.label_GrainTargetYield.Name = "label_GrainTargetYield"
        Me.label_GrainTargetYield.Size = New System.Drawing.Size(64, 13)
        Me.label_GrainTargetYield.TabIndex = 11
        Me.label_GrainTargetYield.Text = "Target Yield"
        '
        'text_GrainBulkDensity
        '
        Me.text_GrainBulkDensity.Location = New System.Drawing.Point(316, 64)
        Me.text_GrainBulkDensity.Name = "text_GrainBulkDensity"
        Me.text_GrainBulkDensity.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainBulkDensity.TabIndex = 10
        '
        'label_GrainBulkDensity
        '
        Me.label_GrainBulkDensity.AutoSize = True
        Me.label_GrainBulkDensity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainBulkDensity.Location = New System.Drawing.Point(236, 68)
        Me.label_GrainBulkDensity.Name = "label_GrainBulkDensity"
        Me.label_GrainBulkDensity.Size = New System.Drawing.Size(66, 13)
        Me.label_GrainBulkDensity.TabIndex = 9
        Me.label_GrainBulkDensity.Text = "Bulk Density"
        '
        'text_GrainSampleDepthTo
        '
        Me.text_GrainSampleDepthTo.Location = New System.Drawing.Point(164, 64)
        Me.text_GrainSampleDepthTo.Name = "text_GrainSampleDepthTo"
        Me.text_GrainSampleDepthTo.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainSampleDepthTo.TabIndex = 8
        '
        'text_GrainSampleDepthFrom
        '
        Me.text_GrainSampleDepthFrom.Location = New System.Drawing.Point(96, 64)
        Me.text_GrainSampleDepthFrom.Name = "text_GrainSampleDepthFrom"
        Me.text_GrainSampleDepthFrom.Size = New System.Drawing.Size(60, 20)
        Me.text_GrainSampleDepthFrom.TabIndex = 7
        '
        'label_GrainDepth
        '
        Me.label_GrainDepth.AutoSize = True
        Me.label_GrainDepth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainDepth.Location = New System.Drawing.Point(8, 68)
        Me.label_GrainDepth.Name = "label_GrainDepth"
        Me.label_GrainDepth.Size = New System.Drawing.Size(80, 13)
        Me.label_GrainDepth.TabIndex = 6
        Me.label_GrainDepth.Text = "Depth From/To"
        '
        'group_CottonProfileAssociated
        '
        Me.group_CottonProfileAssociated.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_CottonProfileAssociated.Controls.Add(Me.TableLayoutPanel2)
        Me.group_CottonProfileAssociated.Controls.Add(Me.grid_CottonAssociatedProfile)
        Me.group_CottonProfileAssociated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_CottonProfileAssociated.Location = New System.Drawing.Point(4, 204)
        Me.group_CottonProfileAssociated.Name = "group_CottonProfileAssociated"
        Me.group_CottonProfileAssociated.Size = New System.Drawing.Size(628, 100)
        Me.group_CottonProfileAssociated.TabIndex = 5
        Me.group_CottonProfileAssociated.TabStop = False
        Me.group_CottonProfileAssociated.Text = "Associated Sample Profile Details"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.button_CottonDown, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.button_CottonUp, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(586, 17)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(34, 77)
        Me.TableLayoutPanel2.TabIndex = 10
        '
        'button_CottonDown
        '
        Me.button_CottonDown.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_CottonDown.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.button_CottonDown.AutoSize = True
        Me.button_CottonDown.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_CottonDown.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.button_CottonDown.Image = CType(resources.GetObject("button_CottonDown.Image"), System.Drawing.Image)
        Me.button_CottonDown.Location = New System.Drawing.Point(4, 41)
        Me.button_CottonDown.Name = "button_CottonDown"
        Me.button_CottonDown.Size = New System.Drawing.Size(25, 22)
        Me.button_CottonDown.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.button_CottonDown.TabIndex = 6
        '
        'button_CottonUp
        '
        Me.button_CottonUp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_CottonUp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.button_CottonUp.AutoSize = True
        Me.button_CottonUp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_CottonUp.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.button_CottonUp.Image = CType(resources.GetObject("button_CottonUp.Image"), System.Drawing.Image)
        Me.button_CottonUp.Location = New System.Drawing.Point(4, 13)
        Me.button_CottonUp.Name = "button_CottonUp"
        Me.button_CottonUp.Size = New System.Drawing.Size(25, 22)
        Me.button_CottonUp.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.button_CottonUp.TabIndex = 5
        '
        'grid_CottonAssociatedProfile
        '
        Me.grid_CottonAssociatedProfile.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_CottonAssociatedProfile.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_CottonAssociatedProfile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_CottonAssociatedProfile.ColumnInfo = resources.GetString("grid_CottonAssociatedProfile.ColumnInfo")
        Me.grid_CottonAssociatedProfile.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_CottonAssociatedProfile.Location = New System.Drawing.Point(4, 19)
        Me.grid_CottonAssociatedProfile.Name = "grid_CottonAssociatedProfile"
        Me.grid_CottonAssociatedProfile.Rows.Count = 4
        Me.grid_CottonAssociatedProfile.Rows.DefaultSize = 17
        Me.grid_CottonAssociatedProfile.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_CottonAssociatedProfile.ShowCursor = True
        Me.grid_CottonAssociatedProfile.ShowSort = False
        Me.grid_CottonAssociatedProfile.Size = New System.Drawing.Size(576, 77)
        Me.grid_CottonAssociatedProfile.StyleInfo = resources.GetString("grid_CottonAssociatedProfile.StyleInfo")
        Me.grid_CottonAssociatedProfile.TabIndex = 0
        '
        'group_CottonSample
        '
        Me.group_CottonSample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_CottonSample.Controls.Add(Me.date_CottonPlantingDate)
        Me.group_CottonSample.Controls.Add(Me.date_CottonHarvestDate)
        Me.group_CottonSample.Controls.Add(Me.date_CottonSampleDate)
        Me.group_CottonSample.Controls.Add(Me.combo_CottonCompactionFactor)
        Me.group_CottonSample.Controls.Add(Me.combo_CottonCropType)
        Me.group_CottonSample.Controls.Add(Me.text_cottonNAppliedPostplant)
        Me.group_CottonSample.Controls.Add(Me.label_cottonNAppliedPostplant)
        Me.group_CottonSample.Controls.Add(Me.text_cottonNAppliedPreplant)
        Me.group_CottonSample.Controls.Add(Me.label_cottonNAppliedPreplant)
        Me.group_CottonSample.Controls.Add(Me.label_CottonCropType)
        Me.group_CottonSample.Controls.Add(Me.label_CottonCompactionFactor)
        Me.group_CottonSample.Controls.Add(Me.Label_CottonHarvestDate)
        Me.group_CottonSample.Controls.Add(Me.Label_CottonPlantingDate)
        Me.group_CottonSample.Controls.Add(Me.Label_CottonSampleDate)
        Me.group_CottonSample.Controls.Add(Me.button_CottonDefaults)
        Me.group_CottonSample.Controls.Add(Me.text_CottonTargetYield)
        Me.group_CottonSample.Controls.Add(Me.label_CottonTargetYield)
        Me.group_CottonSample.Controls.Add(Me.text_CottonBulkDensity)
        Me.group_CottonSample.Controls.Add(Me.label_CottonBulkDensity)
        Me.group_CottonSample.Controls.Add(Me.text_CottonSampleDepthTo)
        Me.group_CottonSample.Controls.Add(Me.text_CottonSampleDepthFrom)
        Me.group_CottonSample.Controls.Add(Me.label_CottonDepth)
        Me.group_CottonSample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_CottonSample.Location = New System.Drawing.Point(4, 4)
        Me.group_CottonSample.Name = "group_CottonSample"
        Me.group_CottonSample.Size = New System.Drawing.Size(628, 196)
        Me.group_CottonSample.TabIndex = 1
        Me.group_CottonSample.TabStop = False
        Me.group_CottonSample.Text = "Sample Details"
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
        Me.date_CottonPlantingDate.Location = New System.Drawing.Point(341, 14)
        '
        '
        '
        Me.date_CottonPlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonPlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonPlantingDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        '
        '
        '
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
        Me.date_CottonHarvestDate.Location = New System.Drawing.Point(124, 38)
        '
        '
        '
        Me.date_CottonHarvestDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonHarvestDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonHarvestDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        '
        '
        '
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
        '
        'date_CottonSampleDate
        '
        '
        '
        '
        Me.date_CottonSampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_CottonSampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.ButtonClear.Visible = True
        Me.date_CottonSampleDate.ButtonDropDown.Visible = True
        Me.date_CottonSampleDate.Location = New System.Drawing.Point(124, 14)
        '
        '
        '
        Me.date_CottonSampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_CottonSampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_CottonSampleDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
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
        '
        '
        '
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
        '
        'combo_CottonCompactionFactor
        '
        Me.combo_CottonCompactionFactor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_CottonCompactionFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_CottonCompactionFactor.Location = New System.Drawing.Point(124, 139)
        Me.combo_CottonCompactionFactor.Name = "combo_CottonCompactionFactor"
        Me.combo_CottonCompactionFactor.Size = New System.Drawing.Size(248, 21)
        Me.combo_CottonCompactionFactor.TabIndex = 18
        '
        'combo_CottonCropType
        '
        Me.combo_CottonCropType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_CottonCropType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_CottonCropType.Location = New System.Drawing.Point(124, 163)
        Me.combo_CottonCropType.Name = "combo_CottonCropType"
        Me.combo_CottonCropType.Size = New System.Drawing.Size(248, 21)
        Me.combo_CottonCropType.TabIndex = 20
        '
        'text_cottonNAppliedPostplant
        '
        Me.text_cottonNAppliedPostplant.Location = New System.Drawing.Point(284, 112)
        Me.text_cottonNAppliedPostplant.Name = "text_cottonNAppliedPostplant"
        Me.text_cottonNAppliedPostplant.ReadOnly = True
        Me.text_cottonNAppliedPostplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPostplant.TabIndex = 16
        Me.text_cottonNAppliedPostplant.TabStop = False
        '
        'label_cottonNAppliedPostplant
        '
        Me.label_cottonNAppliedPostplant.AutoSize = True
        Me.label_cottonNAppliedPostplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPostplant.Location = New System.Drawing.Point(196, 116)
        Me.label_cottonNAppliedPostplant.Name = "label_cottonNAppliedPostplant"
        Me.label_cottonNAppliedPostplant.Size = New System.Drawing.Size(50, 13)
        Me.label_cottonNAppliedPostplant.TabIndex = 15
        Me.label_cottonNAppliedPostplant.Text = "Post N %"
        '
        'text_cottonNAppliedPreplant
        '
        Me.text_cottonNAppliedPreplant.Location = New System.Drawing.Point(124, 112)
        Me.text_cottonNAppliedPreplant.Name = "text_cottonNAppliedPreplant"
        Me.text_cottonNAppliedPreplant.Size = New System.Drawing.Size(60, 20)
        Me.text_cottonNAppliedPreplant.TabIndex = 14
        '
        'label_cottonNAppliedPreplant
        '
        Me.label_cottonNAppliedPreplant.AutoSize = True
        Me.label_cottonNAppliedPreplant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_cottonNAppliedPreplant.Location = New System.Drawing.Point(8, 116)
        Me.label_cottonNAppliedPreplant.Name = "label_cottonNAppliedPreplant"
        Me.label_cottonNAppliedPreplant.Size = New System.Drawing.Size(106, 13)
        Me.label_cottonNAppliedPreplant.TabIndex = 13
        Me.label_cottonNAppliedPreplant.Text = "% N Applied Preplant"
        '
        'label_CottonCropType
        '
        Me.label_CottonCropType.AutoSize = True
        Me.label_CottonCropType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonCropType.Location = New System.Drawing.Point(8, 167)
        Me.label_CottonCropType.Name = "label_CottonCropType"
        Me.label_CottonCropType.Size = New System.Drawing.Size(56, 13)
        Me.label_CottonCropType.TabIndex = 19
        Me.label_CottonCropType.Text = "Crop Type"
        '
        'label_CottonCompactionFactor
        '
        Me.label_CottonCompactionFactor.AutoSize = True
        Me.label_CottonCompactionFactor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonCompactionFactor.Location = New System.Drawing.Point(8, 143)
        Me.label_CottonCompactionFactor.Name = "label_CottonCompactionFactor"
        Me.label_CottonCompactionFactor.Size = New System.Drawing.Size(84, 13)
        Me.label_CottonCompactionFactor.TabIndex = 17
        Me.label_CottonCompactionFactor.Text = "Est. Compaction"
        '
        'Label_CottonHarvestDate
        '
        Me.Label_CottonHarvestDate.AutoSize = True
        Me.Label_CottonHarvestDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonHarvestDate.Location = New System.Drawing.Point(8, 42)
        Me.Label_CottonHarvestDate.Name = "Label_CottonHarvestDate"
        Me.Label_CottonHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.Label_CottonHarvestDate.TabIndex = 4
        Me.Label_CottonHarvestDate.Text = "Harvest Date"
        '
        'Label_CottonPlantingDate
        '
        Me.Label_CottonPlantingDate.AutoSize = True
        Me.Label_CottonPlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonPlantingDate.Location = New System.Drawing.Point(264, 18)
        Me.Label_CottonPlantingDate.Name = "Label_CottonPlantingDate"
        Me.Label_CottonPlantingDate.Size = New System.Drawing.Size(71, 13)
        Me.Label_CottonPlantingDate.TabIndex = 2
        Me.Label_CottonPlantingDate.Text = "Planting Date"
        '
        'Label_CottonSampleDate
        '
        Me.Label_CottonSampleDate.AutoSize = True
        Me.Label_CottonSampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_CottonSampleDate.Location = New System.Drawing.Point(8, 18)
        Me.Label_CottonSampleDate.Name = "Label_CottonSampleDate"
        Me.Label_CottonSampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_CottonSampleDate.TabIndex = 0
        Me.Label_CottonSampleDate.Text = "Sample Date"
        '
        'button_CottonDefaults
        '
        Me.button_CottonDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_CottonDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_CottonDefaults.Location = New System.Drawing.Point(547, 13)
        Me.button_CottonDefaults.Name = "button_CottonDefaults"
        Me.button_CottonDefaults.Size = New System.Drawing.Size(75, 23)
        Me.button_CottonDefaults.TabIndex = 23
        Me.button_CottonDefaults.Text = "Defaults"
        '
        'text_CottonTargetYield
        '
        Me.text_CottonTargetYield.Location = New System.Drawing.Point(124, 88)
        Me.text_CottonTargetYield.Name = "text_CottonTargetYield"
        Me.text_CottonTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonTargetYield.TabIndex = 12
        '
        'label_CottonTargetYield
        '
        Me.label_CottonTargetYield.AutoSize = True
        Me.label_CottonTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonTargetYield.Location = New System.Drawing.Point(8, 92)
        Me.label_CottonTargetYield.Name = "label_CottonTargetYield"
        Me.label_CottonTargetYield.Size = New System.Drawing.Size(96, 13)
        Me.label_CottonTargetYield.TabIndex = 11
        Me.label_CottonTargetYield.Text = "Target Yield (b/ha)"
        '
        'text_CottonBulkDensity
        '
        Me.text_CottonBulkDensity.Location = New System.Drawing.Point(344, 64)
        Me.text_CottonBulkDensity.Name = "text_CottonBulkDensity"
        Me.text_CottonBulkDensity.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonBulkDensity.TabIndex = 10
        '
        'label_CottonBulkDensity
        '
        Me.label_CottonBulkDensity.AutoSize = True
        Me.label_CottonBulkDensity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonBulkDensity.Location = New System.Drawing.Point(264, 68)
        Me.label_CottonBulkDensity.Name = "label_CottonBulkDensity"
        Me.label_CottonBulkDensity.Size = New System.Drawing.Size(66, 13)
        Me.label_CottonBulkDensity.TabIndex = 9
        Me.label_CottonBulkDensity.Text = "Bulk Density"
        '
        'text_CottonSampleDepthTo
        '
        Me.text_CottonSampleDepthTo.Location = New System.Drawing.Point(192, 64)
        Me.text_CottonSampleDepthTo.Name = "text_CottonSampleDepthTo"
        Me.text_CottonSampleDepthTo.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonSampleDepthTo.TabIndex = 8
        '
        'text_CottonSampleDepthFrom
        '
        Me.text_CottonSampleDepthFrom.Location = New System.Drawing.Point(124, 64)
        Me.text_CottonSampleDepthFrom.Name = "text_CottonSampleDepthFrom"
        Me.text_CottonSampleDepthFrom.Size = New System.Drawing.Size(60, 20)
        Me.text_CottonSampleDepthFrom.TabIndex = 7
        '
        'label_CottonDepth
        '
        Me.label_CottonDepth.AutoSize = True
        Me.label_CottonDepth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_CottonDepth.Location = New System.Drawing.Point(8, 68)
        Me.label_CottonDepth.Name = "label_CottonDepth"
        Me.label_CottonDepth.Size = New System.Drawing.Size(80, 13)
        Me.label_CottonDepth.TabIndex = 6
        Me.label_CottonDepth.Text = "Depth From/To"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 140)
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
        Me.button_LabResultDown.Location = New System.Drawing.Point(556, 108)
        Me.button_LabResultDown.Name = "button_LabResultDown"
        Me.button_LabResultDown.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultDown.TabIndex = 8
        Me.button_LabResultDown.Text = "Down"
        '
        'button_LabResultAdd
        '
        Me.button_LabResultAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultAdd.Location = New System.Drawing.Point(556, 24)
        Me.button_LabResultAdd.Name = "button_LabResultAdd"
        Me.button_LabResultAdd.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultAdd.TabIndex = 7
        Me.button_LabResultAdd.Text = "Add"
        '
        'button_LabResultRemove
        '
        Me.button_LabResultRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultRemove.Location = New System.Drawing.Point(556, 52)
        Me.button_LabResultRemove.Name = "button_LabResultRemove"
        Me.button_LabResultRemove.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultRemove.TabIndex = 6
        Me.button_LabResultRemove.Text = "Remove"
        '
        'button_LabResultUp
        '
        Me.button_LabResultUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultUp.Location = New System.Drawing.Point(556, 80)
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
        Me.grid_AdvancedLabTestResults.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_AdvancedLabTestResults.Location = New System.Drawing.Point(8, 164)
        Me.grid_AdvancedLabTestResults.Name = "grid_AdvancedLabTestResults"
        Me.grid_AdvancedLabTestResults.Rows.Count = 4
        Me.grid_AdvancedLabTestResults.Rows.DefaultSize = 17
        Me.grid_AdvancedLabTestResults.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AdvancedLabTestResults.ShowCursor = True
        Me.grid_AdvancedLabTestResults.ShowSort = False
        Me.grid_AdvancedLabTestResults.Size = New System.Drawing.Size(540, 249)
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
        Me.grid_AdvancedLabTests.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_AdvancedLabTests.Location = New System.Drawing.Point(8, 28)
        Me.grid_AdvancedLabTests.Name = "grid_AdvancedLabTests"
        Me.grid_AdvancedLabTests.Rows.Count = 4
        Me.grid_AdvancedLabTests.Rows.DefaultSize = 17
        Me.grid_AdvancedLabTests.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_AdvancedLabTests.ShowCursor = True
        Me.grid_AdvancedLabTests.ShowSort = False
        Me.grid_AdvancedLabTests.Size = New System.Drawing.Size(540, 108)
        Me.grid_AdvancedLabTests.StyleInfo = resources.GetString("grid_AdvancedLabTests.StyleInfo")
        Me.grid_AdvancedLabTests.TabIndex = 1
        '
        'label_BarcodeMatch
        '
        Me.label_BarcodeMatch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_BarcodeMatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_BarcodeMatch.Location = New System.Drawing.Point(280, 28)
        Me.label_BarcodeMatch.Name = "label_BarcodeMatch"
        Me.label_BarcodeMatch.Size = New System.Drawing.Size(376, 20)
        Me.label_BarcodeMatch.TabIndex = 5
        '
        'tab_Main
        '
        Me.tab_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tab_Main.CanReorderTabs = False
        Me.tab_Main.Controls.Add(Me.TabControlPanel2)
        Me.tab_Main.Controls.Add(Me.TabControlPanel1)
        Me.tab_Main.Controls.Add(Me.TabControlPanel6)
        Me.tab_Main.Controls.Add(Me.TabControlPanel3)
        Me.tab_Main.Controls.Add(Me.TabControlPanel4)
        Me.tab_Main.Controls.Add(Me.TabControlPanel5)
        Me.tab_Main.Location = New System.Drawing.Point(4, 133)
        Me.tab_Main.Name = "tab_Main"
        Me.tab_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab_Main.SelectedTabIndex = 0
        Me.tab_Main.Size = New System.Drawing.Size(648, 441)
        Me.tab_Main.Style = DevComponents.DotNetBar.eTabStripStyle.VS2005
        Me.tab_Main.TabIndex = 7
        Me.tab_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tab_Main.Tabs.Add(Me.TabItem_General)
        Me.tab_Main.Tabs.Add(Me.TabItem_Grain)
        Me.tab_Main.Tabs.Add(Me.TabItem_Cotton)
        Me.tab_Main.Tabs.Add(Me.TabItem_Model)
        Me.tab_Main.Tabs.Add(Me.TabItem_Advanced)
        Me.tab_Main.Tabs.Add(Me.tabItem_Sugar)
        Me.tab_Main.Text = "Paddock history details"
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.Panel6)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(648, 416)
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
        Me.TabControlPanel6.TabItem = Me.tabItem_Sugar
        '
        'Panel6
        '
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
        Me.Panel6.Size = New System.Drawing.Size(646, 414)
        Me.Panel6.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 308)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Paddocks List"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(346, 308)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(245, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Generate Recommendation to Selected Paddocks"
        '
        'button_DeselectPaddock
        '
        Me.button_DeselectPaddock.Location = New System.Drawing.Point(286, 357)
        Me.button_DeselectPaddock.Name = "button_DeselectPaddock"
        Me.button_DeselectPaddock.Size = New System.Drawing.Size(34, 23)
        Me.button_DeselectPaddock.TabIndex = 18
        Me.button_DeselectPaddock.Text = "<"
        Me.button_DeselectPaddock.UseVisualStyleBackColor = True
        '
        'button_SelectPaddock
        '
        Me.button_SelectPaddock.Location = New System.Drawing.Point(286, 334)
        Me.button_SelectPaddock.Name = "button_SelectPaddock"
        Me.button_SelectPaddock.Size = New System.Drawing.Size(34, 23)
        Me.button_SelectPaddock.TabIndex = 17
        Me.button_SelectPaddock.Text = ">"
        Me.button_SelectPaddock.UseVisualStyleBackColor = True
        '
        'lbxSelectedPaddocks
        '
        Me.lbxSelectedPaddocks.FormattingEnabled = True
        Me.lbxSelectedPaddocks.Location = New System.Drawing.Point(348, 325)
        Me.lbxSelectedPaddocks.Name = "lbxSelectedPaddocks"
        Me.lbxSelectedPaddocks.Size = New System.Drawing.Size(242, 69)
        Me.lbxSelectedPaddocks.TabIndex = 16
        '
        'lbxPaddocks
        '
        Me.lbxPaddocks.FormattingEnabled = True
        Me.lbxPaddocks.Location = New System.Drawing.Point(14, 324)
        Me.lbxPaddocks.Name = "lbxPaddocks"
        Me.lbxPaddocks.Size = New System.Drawing.Size(242, 69)
        Me.lbxPaddocks.TabIndex = 15
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Combo_MillByProductRate)
        Me.GroupBox3.Controls.Add(Me.combo_millbyproduct)
        Me.GroupBox3.Controls.Add(Me.lblAppRate)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(12, 251)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(622, 53)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Mill By-Product Details"
        '
        'Combo_MillByProductRate
        '
        Me.Combo_MillByProductRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_MillByProductRate.Location = New System.Drawing.Point(334, 16)
        Me.Combo_MillByProductRate.Name = "Combo_MillByProductRate"
        Me.Combo_MillByProductRate.Size = New System.Drawing.Size(79, 21)
        Me.Combo_MillByProductRate.TabIndex = 17
        '
        'combo_millbyproduct
        '
        Me.combo_millbyproduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_millbyproduct.Location = New System.Drawing.Point(96, 16)
        Me.combo_millbyproduct.Name = "combo_millbyproduct"
        Me.combo_millbyproduct.Size = New System.Drawing.Size(120, 21)
        Me.combo_millbyproduct.TabIndex = 16
        '
        'lblAppRate
        '
        Me.lblAppRate.AutoSize = True
        Me.lblAppRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAppRate.Location = New System.Drawing.Point(243, 19)
        Me.lblAppRate.Name = "lblAppRate"
        Me.lblAppRate.Size = New System.Drawing.Size(85, 13)
        Me.lblAppRate.TabIndex = 2
        Me.lblAppRate.Text = "Application Rate"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(8, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Product Type"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.GroupBox2.Location = New System.Drawing.Point(253, 94)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(381, 148)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Irrigation Details"
        '
        'text_KEstimate
        '
        Me.text_KEstimate.Enabled = False
        Me.text_KEstimate.Location = New System.Drawing.Point(305, 112)
        Me.text_KEstimate.Name = "text_KEstimate"
        Me.text_KEstimate.Size = New System.Drawing.Size(55, 20)
        Me.text_KEstimate.TabIndex = 33
        '
        'lblKEstimate
        '
        Me.lblKEstimate.AutoSize = True
        Me.lblKEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblKEstimate.Location = New System.Drawing.Point(204, 116)
        Me.lblKEstimate.Name = "lblKEstimate"
        Me.lblKEstimate.Size = New System.Drawing.Size(95, 13)
        Me.lblKEstimate.TabIndex = 32
        Me.lblKEstimate.Text = "K Estimate (kg/ha)"
        '
        'text_SEstimate
        '
        Me.text_SEstimate.Enabled = False
        Me.text_SEstimate.Location = New System.Drawing.Point(305, 89)
        Me.text_SEstimate.Name = "text_SEstimate"
        Me.text_SEstimate.Size = New System.Drawing.Size(55, 20)
        Me.text_SEstimate.TabIndex = 31
        '
        'lblSEstimate
        '
        Me.lblSEstimate.AutoSize = True
        Me.lblSEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblSEstimate.Location = New System.Drawing.Point(204, 93)
        Me.lblSEstimate.Name = "lblSEstimate"
        Me.lblSEstimate.Size = New System.Drawing.Size(95, 13)
        Me.lblSEstimate.TabIndex = 30
        Me.lblSEstimate.Text = "S Estimate (kg/ha)"
        '
        'text_NEstimate
        '
        Me.text_NEstimate.Enabled = False
        Me.text_NEstimate.Location = New System.Drawing.Point(305, 66)
        Me.text_NEstimate.Name = "text_NEstimate"
        Me.text_NEstimate.Size = New System.Drawing.Size(55, 20)
        Me.text_NEstimate.TabIndex = 29
        '
        'lblNEstimate
        '
        Me.lblNEstimate.AutoSize = True
        Me.lblNEstimate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNEstimate.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblNEstimate.Location = New System.Drawing.Point(204, 70)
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
        Me.Text_KConcentration.Size = New System.Drawing.Size(57, 20)
        Me.Text_KConcentration.TabIndex = 27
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
        Me.Text_SConcentration.Size = New System.Drawing.Size(57, 20)
        Me.Text_SConcentration.TabIndex = 25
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
        Me.Text_NConcentration.Size = New System.Drawing.Size(57, 20)
        Me.Text_NConcentration.TabIndex = 23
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
        Me.text_IrrigationVolume.Size = New System.Drawing.Size(57, 20)
        Me.text_IrrigationVolume.TabIndex = 21
        '
        'Combo_Irrigation
        '
        Me.Combo_Irrigation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_Irrigation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Irrigation.Location = New System.Drawing.Point(127, 16)
        Me.Combo_Irrigation.Name = "Combo_Irrigation"
        Me.Combo_Irrigation.Size = New System.Drawing.Size(45, 21)
        Me.Combo_Irrigation.TabIndex = 16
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
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(8, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Irrigation"
        '
        'GroupBox1
        '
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
        Me.GroupBox1.Size = New System.Drawing.Size(233, 148)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Crop Details"
        '
        'Combo_DryMassRating
        '
        Me.Combo_DryMassRating.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_DryMassRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_DryMassRating.Enabled = False
        Me.Combo_DryMassRating.Location = New System.Drawing.Point(96, 108)
        Me.Combo_DryMassRating.Name = "Combo_DryMassRating"
        Me.Combo_DryMassRating.Size = New System.Drawing.Size(107, 21)
        Me.Combo_DryMassRating.TabIndex = 26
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
        Me.Combo_Harvested.Size = New System.Drawing.Size(107, 21)
        Me.Combo_Harvested.TabIndex = 24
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
        Me.Combo_LegumeCrop.Size = New System.Drawing.Size(107, 21)
        Me.Combo_LegumeCrop.TabIndex = 22
        '
        'Combo_PlantType
        '
        Me.Combo_PlantType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_PlantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_PlantType.Location = New System.Drawing.Point(96, 39)
        Me.Combo_PlantType.Name = "Combo_PlantType"
        Me.Combo_PlantType.Size = New System.Drawing.Size(107, 21)
        Me.Combo_PlantType.TabIndex = 21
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
        Me.Combo_CropClass.Size = New System.Drawing.Size(107, 21)
        Me.Combo_CropClass.TabIndex = 16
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
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(8, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Crop Class"
        '
        'group_Overrides
        '
        Me.group_Overrides.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Overrides.Controls.Add(Me.label_NonTestedOrganicC)
        Me.group_Overrides.Controls.Add(Me.text_NonTestedNitricK)
        Me.group_Overrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Overrides.Location = New System.Drawing.Point(453, 11)
        Me.group_Overrides.Name = "group_Overrides"
        Me.group_Overrides.Size = New System.Drawing.Size(181, 74)
        Me.group_Overrides.TabIndex = 11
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
        Me.text_NonTestedNitricK.TabIndex = 3
        '
        'group_Sample
        '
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
        Me.group_Sample.Size = New System.Drawing.Size(436, 74)
        Me.group_Sample.TabIndex = 10
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "District Details"
        '
        'Text_ADYP
        '
        Me.Text_ADYP.Location = New System.Drawing.Point(360, 41)
        Me.Text_ADYP.Name = "Text_ADYP"
        Me.Text_ADYP.Size = New System.Drawing.Size(60, 20)
        Me.Text_ADYP.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(241, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Adjusted Yield Potential"
        '
        'text_ABY
        '
        Me.text_ABY.Location = New System.Drawing.Point(96, 41)
        Me.text_ABY.Name = "text_ABY"
        Me.text_ABY.Size = New System.Drawing.Size(60, 20)
        Me.text_ABY.TabIndex = 18
        '
        'text_DYP
        '
        Me.text_DYP.Location = New System.Drawing.Point(360, 16)
        Me.text_DYP.Name = "text_DYP"
        Me.text_DYP.Size = New System.Drawing.Size(60, 20)
        Me.text_DYP.TabIndex = 17
        '
        'combo_District
        '
        Me.combo_District.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_District.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_District.Location = New System.Drawing.Point(96, 16)
        Me.combo_District.Name = "combo_District"
        Me.combo_District.Size = New System.Drawing.Size(137, 21)
        Me.combo_District.TabIndex = 16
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
        Me.Label_DYP.Location = New System.Drawing.Point(256, 19)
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
        'tabItem_Sugar
        '
        Me.tabItem_Sugar.AttachedControl = Me.TabControlPanel6
        Me.tabItem_Sugar.Name = "tabItem_Sugar"
        Me.tabItem_Sugar.Text = "Sugar Details"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(648, 416)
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
        Me.Panel1.Controls.Add(Me.group_GPSLabTest)
        Me.Panel1.Controls.Add(Me.label_TypicalYield)
        Me.Panel1.Controls.Add(Me.button_EvaluationSelect)
        Me.Panel1.Controls.Add(Me.group_Evaluation)
        Me.Panel1.Controls.Add(Me.text_Evaluation)
        Me.Panel1.Controls.Add(Me.label_Evaluation)
        Me.Panel1.Controls.Add(Me.group_FarmPaddock)
        Me.Panel1.Controls.Add(Me.group_LabResults)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(646, 414)
        Me.Panel1.TabIndex = 0
        '
        'group_GPSLabTest
        '
        Me.group_GPSLabTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_GPSLabTest.Controls.Add(Me.label_Format)
        Me.group_GPSLabTest.Controls.Add(Me.text_Format)
        Me.group_GPSLabTest.Controls.Add(Me.label_Grid)
        Me.group_GPSLabTest.Controls.Add(Me.text_Grid)
        Me.group_GPSLabTest.Controls.Add(Me.label_Datum)
        Me.group_GPSLabTest.Controls.Add(Me.text_Datum)
        Me.group_GPSLabTest.Controls.Add(Me.label_EastingNorthingZone)
        Me.group_GPSLabTest.Controls.Add(Me.text_EastingNorthingZone)
        Me.group_GPSLabTest.Controls.Add(Me.label_LongitudeGPS)
        Me.group_GPSLabTest.Controls.Add(Me.text_LongitudeGPS)
        Me.group_GPSLabTest.Controls.Add(Me.label_LatitudeGPS)
        Me.group_GPSLabTest.Controls.Add(Me.text_LatitudeGPS)
        Me.group_GPSLabTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_GPSLabTest.Location = New System.Drawing.Point(396, 204)
        Me.group_GPSLabTest.Name = "group_GPSLabTest"
        Me.group_GPSLabTest.Size = New System.Drawing.Size(235, 168)
        Me.group_GPSLabTest.TabIndex = 21
        Me.group_GPSLabTest.TabStop = False
        Me.group_GPSLabTest.Text = "Lab Test GPS Coordinate"
        '
        'label_Format
        '
        Me.label_Format.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Format.Location = New System.Drawing.Point(8, 20)
        Me.label_Format.Name = "label_Format"
        Me.label_Format.Size = New System.Drawing.Size(64, 24)
        Me.label_Format.TabIndex = 1
        Me.label_Format.Text = "Format"
        '
        'text_Format
        '
        Me.text_Format.Location = New System.Drawing.Point(80, 20)
        Me.text_Format.MaxLength = 20
        Me.text_Format.Name = "text_Format"
        Me.text_Format.ReadOnly = True
        Me.text_Format.Size = New System.Drawing.Size(128, 20)
        Me.text_Format.TabIndex = 2
        '
        'label_Grid
        '
        Me.label_Grid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Grid.Location = New System.Drawing.Point(8, 68)
        Me.label_Grid.Name = "label_Grid"
        Me.label_Grid.Size = New System.Drawing.Size(64, 24)
        Me.label_Grid.TabIndex = 5
        Me.label_Grid.Text = "Grid"
        '
        'text_Grid
        '
        Me.text_Grid.Location = New System.Drawing.Point(80, 68)
        Me.text_Grid.MaxLength = 20
        Me.text_Grid.Name = "text_Grid"
        Me.text_Grid.ReadOnly = True
        Me.text_Grid.Size = New System.Drawing.Size(128, 20)
        Me.text_Grid.TabIndex = 6
        '
        'label_Datum
        '
        Me.label_Datum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Datum.Location = New System.Drawing.Point(8, 44)
        Me.label_Datum.Name = "label_Datum"
        Me.label_Datum.Size = New System.Drawing.Size(64, 24)
        Me.label_Datum.TabIndex = 3
        Me.label_Datum.Text = "Datum"
        '
        'text_Datum
        '
        Me.text_Datum.Location = New System.Drawing.Point(80, 44)
        Me.text_Datum.MaxLength = 20
        Me.text_Datum.Name = "text_Datum"
        Me.text_Datum.ReadOnly = True
        Me.text_Datum.Size = New System.Drawing.Size(128, 20)
        Me.text_Datum.TabIndex = 4
        '
        'label_EastingNorthingZone
        '
        Me.label_EastingNorthingZone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_EastingNorthingZone.Location = New System.Drawing.Point(8, 140)
        Me.label_EastingNorthingZone.Name = "label_EastingNorthingZone"
        Me.label_EastingNorthingZone.Size = New System.Drawing.Size(64, 24)
        Me.label_EastingNorthingZone.TabIndex = 11
        Me.label_EastingNorthingZone.Text = "Zone"
        '
        'text_EastingNorthingZone
        '
        Me.text_EastingNorthingZone.Location = New System.Drawing.Point(80, 140)
        Me.text_EastingNorthingZone.MaxLength = 20
        Me.text_EastingNorthingZone.Name = "text_EastingNorthingZone"
        Me.text_EastingNorthingZone.Size = New System.Drawing.Size(128, 20)
        Me.text_EastingNorthingZone.TabIndex = 12
        '
        'label_LongitudeGPS
        '
        Me.label_LongitudeGPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_LongitudeGPS.Location = New System.Drawing.Point(8, 116)
        Me.label_LongitudeGPS.Name = "label_LongitudeGPS"
        Me.label_LongitudeGPS.Size = New System.Drawing.Size(64, 24)
        Me.label_LongitudeGPS.TabIndex = 9
        Me.label_LongitudeGPS.Text = "Longitude"
        '
        'text_LongitudeGPS
        '
        Me.text_LongitudeGPS.Location = New System.Drawing.Point(80, 116)
        Me.text_LongitudeGPS.MaxLength = 20
        Me.text_LongitudeGPS.Name = "text_LongitudeGPS"
        Me.text_LongitudeGPS.Size = New System.Drawing.Size(128, 20)
        Me.text_LongitudeGPS.TabIndex = 10
        '
        'label_LatitudeGPS
        '
        Me.label_LatitudeGPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_LatitudeGPS.Location = New System.Drawing.Point(8, 92)
        Me.label_LatitudeGPS.Name = "label_LatitudeGPS"
        Me.label_LatitudeGPS.Size = New System.Drawing.Size(64, 24)
        Me.label_LatitudeGPS.TabIndex = 7
        Me.label_LatitudeGPS.Text = "Latitude"
        '
        'text_LatitudeGPS
        '
        Me.text_LatitudeGPS.Location = New System.Drawing.Point(80, 92)
        Me.text_LatitudeGPS.MaxLength = 20
        Me.text_LatitudeGPS.Name = "text_LatitudeGPS"
        Me.text_LatitudeGPS.Size = New System.Drawing.Size(128, 20)
        Me.text_LatitudeGPS.TabIndex = 8
        '
        'label_TypicalYield
        '
        Me.label_TypicalYield.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_TypicalYield.AutoSize = True
        Me.label_TypicalYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_TypicalYield.Location = New System.Drawing.Point(552, 180)
        Me.label_TypicalYield.Name = "label_TypicalYield"
        Me.label_TypicalYield.Size = New System.Drawing.Size(67, 13)
        Me.label_TypicalYield.TabIndex = 16
        Me.label_TypicalYield.Text = "Typical Yield"
        Me.label_TypicalYield.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'group_LabResults
        '
        Me.group_LabResults.Controls.Add(Me.text_SampleDepthTo)
        Me.group_LabResults.Controls.Add(Me.text_SampleDepthFrom)
        Me.group_LabResults.Controls.Add(Me.label_SampleDepth)
        Me.group_LabResults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_LabResults.Location = New System.Drawing.Point(4, 276)
        Me.group_LabResults.Name = "group_LabResults"
        Me.group_LabResults.Size = New System.Drawing.Size(372, 48)
        Me.group_LabResults.TabIndex = 20
        Me.group_LabResults.TabStop = False
        Me.group_LabResults.Text = "Lab Results"
        '
        'text_SampleDepthTo
        '
        Me.text_SampleDepthTo.Location = New System.Drawing.Point(164, 20)
        Me.text_SampleDepthTo.Name = "text_SampleDepthTo"
        Me.text_SampleDepthTo.Size = New System.Drawing.Size(60, 20)
        Me.text_SampleDepthTo.TabIndex = 22
        '
        'text_SampleDepthFrom
        '
        Me.text_SampleDepthFrom.Location = New System.Drawing.Point(96, 20)
        Me.text_SampleDepthFrom.Name = "text_SampleDepthFrom"
        Me.text_SampleDepthFrom.Size = New System.Drawing.Size(60, 20)
        Me.text_SampleDepthFrom.TabIndex = 21
        '
        'label_SampleDepth
        '
        Me.label_SampleDepth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_SampleDepth.Location = New System.Drawing.Point(8, 20)
        Me.label_SampleDepth.Name = "label_SampleDepth"
        Me.label_SampleDepth.Size = New System.Drawing.Size(84, 20)
        Me.label_SampleDepth.TabIndex = 9
        Me.label_SampleDepth.Text = "Depth From/To"
        '
        'TabItem_General
        '
        Me.TabItem_General.AttachedControl = Me.TabControlPanel1
        Me.TabItem_General.Name = "TabItem_General"
        Me.TabItem_General.Text = "Farm Details"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.Panel2)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(648, 416)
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
        Me.TabControlPanel2.TabItem = Me.TabItem_Grain
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.group_GrainProfileAssociated)
        Me.Panel2.Controls.Add(Me.group_GrainSample)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(646, 414)
        Me.Panel2.TabIndex = 0
        '
        'TabItem_Grain
        '
        Me.TabItem_Grain.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Grain.Name = "TabItem_Grain"
        Me.TabItem_Grain.Text = "Grain sample details"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.Panel3)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(648, 416)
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
        Me.TabControlPanel3.TabItem = Me.TabItem_Cotton
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.group_CottonSample)
        Me.Panel3.Controls.Add(Me.group_CottonProfileAssociated)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(646, 414)
        Me.Panel3.TabIndex = 1
        '
        'TabItem_Cotton
        '
        Me.TabItem_Cotton.AttachedControl = Me.TabControlPanel3
        Me.TabItem_Cotton.Name = "TabItem_Cotton"
        Me.TabItem_Cotton.Text = "Cotton sample details"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(648, 416)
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
        Me.TabControlPanel4.TabItem = Me.TabItem_Model
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.group_Manure)
        Me.Panel4.Controls.Add(Me.group_PastPaddockCrop)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(646, 414)
        Me.Panel4.TabIndex = 2
        '
        'TabItem_Model
        '
        Me.TabItem_Model.AttachedControl = Me.TabControlPanel4
        Me.TabItem_Model.Name = "TabItem_Model"
        Me.TabItem_Model.Text = "Paddock history details"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.Panel5)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(648, 416)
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
        Me.TabControlPanel5.TabItem = Me.TabItem_Advanced
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.grid_AdvancedLabTestResults)
        Me.Panel5.Controls.Add(Me.grid_AdvancedLabTests)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.label_Associate)
        Me.Panel5.Controls.Add(Me.button_LabResultDown)
        Me.Panel5.Controls.Add(Me.button_LabResultAdd)
        Me.Panel5.Controls.Add(Me.button_LabResultRemove)
        Me.Panel5.Controls.Add(Me.button_LabResultUp)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(1, 1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(646, 414)
        Me.Panel5.TabIndex = 2
        '
        'TabItem_Advanced
        '
        Me.TabItem_Advanced.AttachedControl = Me.TabControlPanel5
        Me.TabItem_Advanced.Name = "TabItem_Advanced"
        Me.TabItem_Advanced.Text = "Advanced"
        Me.TabItem_Advanced.Visible = False
        '
        'txtPurchaseOrderNo
        '
        Me.txtPurchaseOrderNo.Location = New System.Drawing.Point(118, 52)
        Me.txtPurchaseOrderNo.Name = "txtPurchaseOrderNo"
        Me.txtPurchaseOrderNo.Size = New System.Drawing.Size(154, 20)
        Me.txtPurchaseOrderNo.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Purchase Order No."
        '
        'cboLaboratory
        '
        Me.cboLaboratory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLaboratory.ItemHeight = 13
        Me.cboLaboratory.Location = New System.Drawing.Point(118, 76)
        Me.cboLaboratory.Name = "cboLaboratory"
        Me.cboLaboratory.Size = New System.Drawing.Size(193, 21)
        Me.cboLaboratory.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 20)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Laboratory"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(8, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 20)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Product"
        '
        'cboProduct
        '
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.ItemHeight = 13
        Me.cboProduct.Location = New System.Drawing.Point(118, 101)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(193, 21)
        Me.cboProduct.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(443, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 20)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Sample Date"
        '
        'date_SampleDateTime
        '
        '
        '
        '
        Me.date_SampleDateTime.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_SampleDateTime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDateTime.ButtonClear.Visible = True
        Me.date_SampleDateTime.ButtonDropDown.Visible = True
        Me.date_SampleDateTime.Location = New System.Drawing.Point(516, 101)
        '
        '
        '
        Me.date_SampleDateTime.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_SampleDateTime.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_SampleDateTime.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_SampleDateTime.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDateTime.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_SampleDateTime.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_SampleDateTime.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SampleDateTime.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_SampleDateTime.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_SampleDateTime.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_SampleDateTime.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_SampleDateTime.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_SampleDateTime.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDateTime.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_SampleDateTime.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_SampleDateTime.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_SampleDateTime.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_SampleDateTime.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_SampleDateTime.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SampleDateTime.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_SampleDateTime.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_SampleDateTime.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDateTime.MonthCalendar.TodayButtonVisible = True
        Me.date_SampleDateTime.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_SampleDateTime.Name = "date_SampleDateTime"
        Me.date_SampleDateTime.Size = New System.Drawing.Size(132, 20)
        Me.date_SampleDateTime.TabIndex = 25
        '
        'frmDetailLabTestPrelogged
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(760, 586)
        Me.Controls.Add(Me.date_SampleDateTime)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboProduct)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboLaboratory)
        Me.Controls.Add(Me.txtPurchaseOrderNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tab_Main)
        Me.Controls.Add(Me.label_BarcodeMatch)
        Me.Controls.Add(Me.text_Barcode)
        Me.Controls.Add(Me.text_Description)
        Me.Controls.Add(Me.label_Barcode)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_Ok)
        Me.Controls.Add(Me.label_Description)
        Me.Name = "frmDetailLabTestPrelogged"
        Me.Text = "Lab Test Prelogged"
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_PastPaddockCrop.ResumeLayout(False)
        Me.group_Manure.ResumeLayout(False)
        Me.group_Manure.PerformLayout()
        Me.group_Evaluation.ResumeLayout(False)
        Me.group_Evaluation.PerformLayout()
        Me.group_FarmPaddock.ResumeLayout(False)
        Me.group_FarmPaddock.PerformLayout()
        Me.group_GrainProfileAssociated.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.grid_GrainAssociatedProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_GrainSample.ResumeLayout(False)
        Me.group_GrainSample.PerformLayout()
        CType(Me.date_GrainPlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_GrainHarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_GrainSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_CottonProfileAssociated.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.grid_CottonAssociatedProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_CottonSample.ResumeLayout(False)
        Me.group_CottonSample.PerformLayout()
        CType(Me.date_CottonPlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_CottonHarvestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_CottonSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_AdvancedLabTestResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_AdvancedLabTests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tab_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Main.ResumeLayout(False)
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
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.group_GPSLabTest.ResumeLayout(False)
        Me.group_GPSLabTest.PerformLayout()
        Me.group_LabResults.ResumeLayout(False)
        Me.group_LabResults.PerformLayout()
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.date_SampleDateTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
