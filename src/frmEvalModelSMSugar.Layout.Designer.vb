Partial Class frmEvalModelSMSugar
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalModelSMSugar))
        Me.group_Overrides = New System.Windows.Forms.GroupBox
        Me.label_NonTestedOrganicC = New System.Windows.Forms.Label
        Me.text_NonTestedNitricK = New System.Windows.Forms.TextBox
        Me.group_Sample = New System.Windows.Forms.GroupBox
        Me.Text_ADYP = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.text_ABY = New System.Windows.Forms.TextBox
        Me.text_DYP = New System.Windows.Forms.TextBox
        Me.combo_District = New System.Windows.Forms.ComboBox
        Me.Label_HarvestDate = New System.Windows.Forms.Label
        Me.Label_DYP = New System.Windows.Forms.Label
        Me.Label_District = New System.Windows.Forms.Label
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
        Me.label_Associate = New System.Windows.Forms.Label
        Me.button_LabResultAdd = New System.Windows.Forms.Button
        Me.button_LabResultRemove = New System.Windows.Forms.Button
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
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TabItem_Outputs = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboFarm = New System.Windows.Forms.ComboBox
        Me.chkUpdateRecommendation = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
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
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabItem_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.TabItem_Comments = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabItem_LabResults = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.TabItem_Advanced = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabItem_Model = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.group_Overrides.SuspendLayout()
        Me.group_Sample.SuspendLayout()
        Me.group_PastPaddockCrop.SuspendLayout()
        Me.group_Manure.SuspendLayout()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_LabResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'group_Overrides
        '
        Me.group_Overrides.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Overrides.Controls.Add(Me.label_NonTestedOrganicC)
        Me.group_Overrides.Controls.Add(Me.text_NonTestedNitricK)
        Me.group_Overrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Overrides.Location = New System.Drawing.Point(451, 16)
        Me.group_Overrides.Name = "group_Overrides"
        Me.group_Overrides.Size = New System.Drawing.Size(181, 74)
        Me.group_Overrides.TabIndex = 2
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
        Me.group_Sample.Controls.Add(Me.Text_ADYP)
        Me.group_Sample.Controls.Add(Me.Label2)
        Me.group_Sample.Controls.Add(Me.text_ABY)
        Me.group_Sample.Controls.Add(Me.text_DYP)
        Me.group_Sample.Controls.Add(Me.combo_District)
        Me.group_Sample.Controls.Add(Me.Label_HarvestDate)
        Me.group_Sample.Controls.Add(Me.Label_DYP)
        Me.group_Sample.Controls.Add(Me.Label_District)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(8, 16)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(437, 74)
        Me.group_Sample.TabIndex = 1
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(241, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Adjusted Yield Potential"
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
        Me.combo_District.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_District.Location = New System.Drawing.Point(96, 16)
        Me.combo_District.Name = "combo_District"
        Me.combo_District.Size = New System.Drawing.Size(138, 21)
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
        Me.group_PastPaddockCrop.Size = New System.Drawing.Size(624, 96)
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
        Me.combo_PUm3PastPaddockCropID.Size = New System.Drawing.Size(520, 21)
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
        Me.combo_PUm2PastPaddockCropID.Size = New System.Drawing.Size(520, 21)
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
        Me.combo_PUm1PastPaddockCropID.Size = New System.Drawing.Size(520, 21)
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
        Me.group_Manure.Size = New System.Drawing.Size(624, 140)
        Me.group_Manure.TabIndex = 11
        Me.group_Manure.TabStop = False
        Me.group_Manure.Text = "Manure History"
        '
        'text_PUm4ManureRate
        '
        Me.text_PUm4ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm4ManureRate.Location = New System.Drawing.Point(548, 108)
        Me.text_PUm4ManureRate.Name = "text_PUm4ManureRate"
        Me.text_PUm4ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm4ManureRate.TabIndex = 18
        '
        'text_PUm3ManureRate
        '
        Me.text_PUm3ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm3ManureRate.Location = New System.Drawing.Point(548, 84)
        Me.text_PUm3ManureRate.Name = "text_PUm3ManureRate"
        Me.text_PUm3ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm3ManureRate.TabIndex = 14
        '
        'text_PUm2ManureRate
        '
        Me.text_PUm2ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm2ManureRate.Location = New System.Drawing.Point(548, 60)
        Me.text_PUm2ManureRate.Name = "text_PUm2ManureRate"
        Me.text_PUm2ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm2ManureRate.TabIndex = 10
        '
        'text_PUm1ManureRate
        '
        Me.text_PUm1ManureRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_PUm1ManureRate.Location = New System.Drawing.Point(548, 36)
        Me.text_PUm1ManureRate.Name = "text_PUm1ManureRate"
        Me.text_PUm1ManureRate.Size = New System.Drawing.Size(60, 20)
        Me.text_PUm1ManureRate.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(545, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Rate (kg)"
        '
        'label_ManureApplication
        '
        Me.label_ManureApplication.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_ManureApplication.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_ManureApplication.Location = New System.Drawing.Point(346, 16)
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
        Me.combo_PUm4ManureApplicationID.Location = New System.Drawing.Point(348, 108)
        Me.combo_PUm4ManureApplicationID.Name = "combo_PUm4ManureApplicationID"
        Me.combo_PUm4ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm4ManureApplicationID.TabIndex = 17
        '
        'combo_PUm3ManureApplicationID
        '
        Me.combo_PUm3ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm3ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm3ManureApplicationID.Location = New System.Drawing.Point(348, 84)
        Me.combo_PUm3ManureApplicationID.Name = "combo_PUm3ManureApplicationID"
        Me.combo_PUm3ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm3ManureApplicationID.TabIndex = 13
        '
        'combo_PUm2ManureApplicationID
        '
        Me.combo_PUm2ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm2ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm2ManureApplicationID.Location = New System.Drawing.Point(348, 60)
        Me.combo_PUm2ManureApplicationID.Name = "combo_PUm2ManureApplicationID"
        Me.combo_PUm2ManureApplicationID.Size = New System.Drawing.Size(192, 21)
        Me.combo_PUm2ManureApplicationID.TabIndex = 9
        '
        'combo_PUm1ManureApplicationID
        '
        Me.combo_PUm1ManureApplicationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_PUm1ManureApplicationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_PUm1ManureApplicationID.Location = New System.Drawing.Point(348, 36)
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
        Me.combo_PUm4ManureTypeID.Size = New System.Drawing.Size(244, 21)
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
        Me.combo_PUm3ManureTypeID.Size = New System.Drawing.Size(244, 21)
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
        Me.combo_PUm2ManureTypeID.Size = New System.Drawing.Size(244, 21)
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
        Me.combo_PUm1ManureTypeID.Size = New System.Drawing.Size(244, 21)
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
        'label_Associate
        '
        Me.label_Associate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Associate.Location = New System.Drawing.Point(8, 4)
        Me.label_Associate.Name = "label_Associate"
        Me.label_Associate.Size = New System.Drawing.Size(304, 20)
        Me.label_Associate.TabIndex = 9
        Me.label_Associate.Text = "Associate other paddocks  with this  lab test"
        '
        'button_LabResultAdd
        '
        Me.button_LabResultAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultAdd.Location = New System.Drawing.Point(556, 20)
        Me.button_LabResultAdd.Name = "button_LabResultAdd"
        Me.button_LabResultAdd.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultAdd.TabIndex = 7
        Me.button_LabResultAdd.Text = "Add"
        '
        'button_LabResultRemove
        '
        Me.button_LabResultRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_LabResultRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_LabResultRemove.Location = New System.Drawing.Point(556, 48)
        Me.button_LabResultRemove.Name = "button_LabResultRemove"
        Me.button_LabResultRemove.Size = New System.Drawing.Size(75, 23)
        Me.button_LabResultRemove.TabIndex = 6
        Me.button_LabResultRemove.Text = "Remove"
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
        Me.grdModel.Size = New System.Drawing.Size(642, 490)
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
        Me.grid_LabResults.Size = New System.Drawing.Size(642, 490)
        Me.grid_LabResults.StyleInfo = resources.GetString("grid_LabResults.StyleInfo")
        Me.grid_LabResults.TabIndex = 5
        '
        'label_Comments
        '
        Me.label_Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_Comments.Location = New System.Drawing.Point(8, 8)
        Me.label_Comments.Name = "label_Comments"
        Me.label_Comments.Size = New System.Drawing.Size(624, 16)
        Me.label_Comments.TabIndex = 1
        Me.label_Comments.Text = "Comments"
        '
        'text_Comments
        '
        Me.text_Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Comments.Location = New System.Drawing.Point(8, 24)
        Me.text_Comments.Multiline = True
        Me.text_Comments.Name = "text_Comments"
        Me.text_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.text_Comments.Size = New System.Drawing.Size(624, 32)
        Me.text_Comments.TabIndex = 0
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
        Me.ExplorerBar.BackStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExplorerBar.BackStyle.BackColorGradientAngle = 90
        Me.ExplorerBar.BackStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExplorerBar.BackStyle.Class = ""
        Me.ExplorerBar.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ExplorerBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions, Me.ebgPrinting})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(644, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(144, 517)
        Me.ExplorerBar.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SideNavigationPaneBackground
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
        Me.ebgActions.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SideNavigationPaneBackground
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
        Me.ebgPrinting.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SideNavigationPaneBackground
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
        Me.ebgPrinting.Visible = False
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
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel6)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel5)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 0
        Me.TabControl_Main.Size = New System.Drawing.Size(644, 517)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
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
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(644, 492)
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
        Me.Panel4.Size = New System.Drawing.Size(642, 490)
        Me.Panel4.TabIndex = 10
        '
        'TabItem_Outputs
        '
        Me.TabItem_Outputs.AttachedControl = Me.TabControlPanel4
        Me.TabItem_Outputs.Name = "TabItem_Outputs"
        Me.TabItem_Outputs.Text = "Output summary"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(644, 492)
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
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboFarm)
        Me.Panel1.Controls.Add(Me.chkUpdateRecommendation)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.button_DeselectPaddock)
        Me.Panel1.Controls.Add(Me.button_SelectPaddock)
        Me.Panel1.Controls.Add(Me.lbxSelectedPaddocks)
        Me.Panel1.Controls.Add(Me.lbxPaddocks)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.group_Overrides)
        Me.Panel1.Controls.Add(Me.group_Sample)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(642, 490)
        Me.Panel1.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 318)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(129, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Associated Paddocks"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 340)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Select From Farm"
        '
        'cboFarm
        '
        Me.cboFarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFarm.Location = New System.Drawing.Point(133, 337)
        Me.cboFarm.Name = "cboFarm"
        Me.cboFarm.Size = New System.Drawing.Size(121, 21)
        Me.cboFarm.TabIndex = 20
        '
        'chkUpdateRecommendation
        '
        Me.chkUpdateRecommendation.AutoSize = True
        Me.chkUpdateRecommendation.Location = New System.Drawing.Point(347, 466)
        Me.chkUpdateRecommendation.Name = "chkUpdateRecommendation"
        Me.chkUpdateRecommendation.Size = New System.Drawing.Size(255, 17)
        Me.chkUpdateRecommendation.TabIndex = 19
        Me.chkUpdateRecommendation.Text = "Update Recommendation of Selected Paddocks"
        Me.chkUpdateRecommendation.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 360)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Paddocks List"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(344, 360)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(245, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Generate Recommendation to Selected Paddocks"
        '
        'button_DeselectPaddock
        '
        Me.button_DeselectPaddock.Location = New System.Drawing.Point(281, 417)
        Me.button_DeselectPaddock.Name = "button_DeselectPaddock"
        Me.button_DeselectPaddock.Size = New System.Drawing.Size(34, 23)
        Me.button_DeselectPaddock.TabIndex = 16
        Me.button_DeselectPaddock.Text = "<"
        Me.button_DeselectPaddock.UseVisualStyleBackColor = True
        '
        'button_SelectPaddock
        '
        Me.button_SelectPaddock.Location = New System.Drawing.Point(281, 391)
        Me.button_SelectPaddock.Name = "button_SelectPaddock"
        Me.button_SelectPaddock.Size = New System.Drawing.Size(34, 23)
        Me.button_SelectPaddock.TabIndex = 15
        Me.button_SelectPaddock.Text = ">"
        Me.button_SelectPaddock.UseVisualStyleBackColor = True
        '
        'lbxSelectedPaddocks
        '
        Me.lbxSelectedPaddocks.FormattingEnabled = True
        Me.lbxSelectedPaddocks.Location = New System.Drawing.Point(346, 377)
        Me.lbxSelectedPaddocks.Name = "lbxSelectedPaddocks"
        Me.lbxSelectedPaddocks.Size = New System.Drawing.Size(242, 82)
        Me.lbxSelectedPaddocks.TabIndex = 14
        '
        'lbxPaddocks
        '
        Me.lbxPaddocks.FormattingEnabled = True
        Me.lbxPaddocks.Location = New System.Drawing.Point(12, 376)
        Me.lbxPaddocks.Name = "lbxPaddocks"
        Me.lbxPaddocks.Size = New System.Drawing.Size(242, 82)
        Me.lbxPaddocks.TabIndex = 13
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
        Me.GroupBox3.Location = New System.Drawing.Point(8, 254)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(623, 53)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Mill By-Product Details"
        '
        'Combo_MillByProductRate
        '
        Me.Combo_MillByProductRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Combo_MillByProductRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_MillByProductRate.Location = New System.Drawing.Point(334, 16)
        Me.Combo_MillByProductRate.Name = "Combo_MillByProductRate"
        Me.Combo_MillByProductRate.Size = New System.Drawing.Size(80, 21)
        Me.Combo_MillByProductRate.TabIndex = 17
        '
        'combo_millbyproduct
        '
        Me.combo_millbyproduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_millbyproduct.Location = New System.Drawing.Point(96, 16)
        Me.combo_millbyproduct.Name = "combo_millbyproduct"
        Me.combo_millbyproduct.Size = New System.Drawing.Size(121, 21)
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
        Me.GroupBox2.Location = New System.Drawing.Point(244, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(387, 148)
        Me.GroupBox2.TabIndex = 4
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
        Me.Combo_Irrigation.Size = New System.Drawing.Size(51, 21)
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
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(234, 148)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Crop Details"
        '
        'Combo_DryMassRating
        '
        Me.Combo_DryMassRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_DryMassRating.Enabled = False
        Me.Combo_DryMassRating.Location = New System.Drawing.Point(96, 108)
        Me.Combo_DryMassRating.Name = "Combo_DryMassRating"
        Me.Combo_DryMassRating.Size = New System.Drawing.Size(108, 21)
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
        Me.Combo_Harvested.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Harvested.Enabled = False
        Me.Combo_Harvested.Location = New System.Drawing.Point(96, 85)
        Me.Combo_Harvested.Name = "Combo_Harvested"
        Me.Combo_Harvested.Size = New System.Drawing.Size(108, 21)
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
        Me.Combo_LegumeCrop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_LegumeCrop.Enabled = False
        Me.Combo_LegumeCrop.Location = New System.Drawing.Point(96, 62)
        Me.Combo_LegumeCrop.Name = "Combo_LegumeCrop"
        Me.Combo_LegumeCrop.Size = New System.Drawing.Size(108, 21)
        Me.Combo_LegumeCrop.TabIndex = 22
        '
        'Combo_PlantType
        '
        Me.Combo_PlantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_PlantType.Location = New System.Drawing.Point(96, 39)
        Me.Combo_PlantType.Name = "Combo_PlantType"
        Me.Combo_PlantType.Size = New System.Drawing.Size(108, 21)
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
        Me.Combo_CropClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_CropClass.Location = New System.Drawing.Point(96, 16)
        Me.Combo_CropClass.Name = "Combo_CropClass"
        Me.Combo_CropClass.Size = New System.Drawing.Size(108, 21)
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
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(8, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Crop Class"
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
        Me.TabControlPanel6.Size = New System.Drawing.Size(644, 492)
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
        Me.Panel6.Controls.Add(Me.label_Comments)
        Me.Panel6.Controls.Add(Me.text_Comments)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(642, 490)
        Me.Panel6.TabIndex = 12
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
        Me.TabControlPanel5.Size = New System.Drawing.Size(644, 492)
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
        Me.Panel5.Size = New System.Drawing.Size(642, 490)
        Me.Panel5.TabIndex = 11
        '
        'TabItem_LabResults
        '
        Me.TabItem_LabResults.AttachedControl = Me.TabControlPanel5
        Me.TabItem_LabResults.Name = "TabItem_LabResults"
        Me.TabItem_LabResults.Text = "Lab Results"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.Panel3)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(644, 492)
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
        Me.Panel3.Controls.Add(Me.ListBox1)
        Me.Panel3.Controls.Add(Me.label_Associate)
        Me.Panel3.Controls.Add(Me.button_LabResultAdd)
        Me.Panel3.Controls.Add(Me.button_LabResultRemove)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(642, 490)
        Me.Panel3.TabIndex = 9
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(17, 32)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(284, 121)
        Me.ListBox1.TabIndex = 10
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
        Me.TabControlPanel2.Size = New System.Drawing.Size(644, 492)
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
        Me.Panel2.Size = New System.Drawing.Size(642, 490)
        Me.Panel2.TabIndex = 8
        '
        'TabItem_Model
        '
        Me.TabItem_Model.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Model.Name = "TabItem_Model"
        Me.TabItem_Model.Text = "Paddock details"
        Me.TabItem_Model.Visible = False
        '
        'frmEvalModelSMSugar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(788, 517)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "frmEvalModelSMSugar"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Model: Sugarcane"
        Me.group_Overrides.ResumeLayout(False)
        Me.group_Overrides.PerformLayout()
        Me.group_Sample.ResumeLayout(False)
        Me.group_Sample.PerformLayout()
        Me.group_PastPaddockCrop.ResumeLayout(False)
        Me.group_Manure.ResumeLayout(False)
        Me.group_Manure.PerformLayout()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_LabResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
