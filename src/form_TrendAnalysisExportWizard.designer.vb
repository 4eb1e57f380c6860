Partial Class form_TrendAnalysisExportWizard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_TrendAnalysisExportWizard))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.wpage_SelectItems = New DevComponents.DotNetBar.WizardPage
        Me.button_ItemsClearAll = New System.Windows.Forms.Button
        Me.button_ItemsSelectAll = New System.Windows.Forms.Button
        Me.tree_Export = New DevComponents.AdvTree.AdvTree
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.wpage_SelectGrowingSeasons = New DevComponents.DotNetBar.WizardPage
        Me.dateTo = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dateFrom = New System.Windows.Forms.DateTimePicker
        Me.button_GrowingSeasonClearAll = New System.Windows.Forms.Button
        Me.button_GrowingSeasonSelectAll = New System.Windows.Forms.Button
        Me.list_SelectGrowingSeasons = New System.Windows.Forms.ListView
        Me.col_GrowingSeason = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.wpage_SelectAnalaytes = New DevComponents.DotNetBar.WizardPage
        Me.chkPlantSap = New System.Windows.Forms.CheckBox
        Me.lblListAnalyteType = New System.Windows.Forms.Label
        Me.chkWater = New System.Windows.Forms.CheckBox
        Me.chkPlantTossie = New System.Windows.Forms.CheckBox
        Me.chkSoil = New System.Windows.Forms.CheckBox
        Me.list_SelectAnalytes = New System.Windows.Forms.ListView
        Me.col_Analyte = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.button_AnalayteClearAll = New System.Windows.Forms.Button
        Me.button_AnalyteSelectAll = New System.Windows.Forms.Button
        Me.wpage_SelectEvaluation = New DevComponents.DotNetBar.WizardPage
        Me.list_SelectEvaluation = New System.Windows.Forms.ListView
        Me.col_Evaluation = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.wpage_SelectPlantEvaluation = New DevComponents.DotNetBar.WizardPage
        Me.grid_EvaluationPlant = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.wpage_GenerateChart = New DevComponents.DotNetBar.WizardPage
        Me.check_PaddockNameForX = New System.Windows.Forms.CheckBox
        Me.pnlChartOptions = New System.Windows.Forms.Panel
        Me.chkPerPaddock = New System.Windows.Forms.CheckBox
        Me.radTime = New System.Windows.Forms.RadioButton
        Me.radPaddock = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.check_AnalyteChart = New System.Windows.Forms.CheckBox
        Me.lblChartOptions = New System.Windows.Forms.Label
        Me.imagelist_TreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.wizard_Main.SuspendLayout()
        Me.wpage_SelectItems.SuspendLayout()
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpage_SelectGrowingSeasons.SuspendLayout()
        Me.wpage_SelectAnalaytes.SuspendLayout()
        Me.wpage_SelectEvaluation.SuspendLayout()
        Me.wpage_SelectPlantEvaluation.SuspendLayout()
        CType(Me.grid_EvaluationPlant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpage_GenerateChart.SuspendLayout()
        Me.pnlChartOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'wizard_Main
        '
        Me.wizard_Main.BackColor = System.Drawing.SystemColors.Control
        Me.wizard_Main.Cursor = System.Windows.Forms.Cursors.Default
        Me.wizard_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wizard_Main.FinishButtonTabIndex = 3
        '
        '
        '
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
        '
        '
        '
        Me.wizard_Main.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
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
        Me.wizard_Main.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(651, 488)
        Me.wizard_Main.TabIndex = 2
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wpage_SelectItems, Me.wpage_SelectGrowingSeasons, Me.wpage_SelectAnalaytes, Me.wpage_SelectEvaluation, Me.wpage_SelectPlantEvaluation, Me.wpage_GenerateChart})
        '
        'wpage_SelectItems
        '
        Me.wpage_SelectItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectItems.AntiAlias = False
        Me.wpage_SelectItems.Controls.Add(Me.button_ItemsClearAll)
        Me.wpage_SelectItems.Controls.Add(Me.button_ItemsSelectAll)
        Me.wpage_SelectItems.Controls.Add(Me.tree_Export)
        Me.wpage_SelectItems.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectItems.Name = "wpage_SelectItems"
        Me.wpage_SelectItems.PageDescription = "Select Items to Export"
        Me.wpage_SelectItems.PageTitle = "Welcome to Export To Excel Wizard "
        Me.wpage_SelectItems.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_SelectItems.Style.Class = ""
        Me.wpage_SelectItems.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectItems.StyleMouseDown.Class = ""
        Me.wpage_SelectItems.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectItems.StyleMouseOver.Class = ""
        Me.wpage_SelectItems.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectItems.TabIndex = 7
        '
        'button_ItemsClearAll
        '
        Me.button_ItemsClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_ItemsClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_ItemsClearAll.Location = New System.Drawing.Point(557, 32)
        Me.button_ItemsClearAll.Name = "button_ItemsClearAll"
        Me.button_ItemsClearAll.Size = New System.Drawing.Size(75, 23)
        Me.button_ItemsClearAll.TabIndex = 12
        Me.button_ItemsClearAll.Text = "Clear All"
        '
        'button_ItemsSelectAll
        '
        Me.button_ItemsSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_ItemsSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_ItemsSelectAll.Location = New System.Drawing.Point(557, 3)
        Me.button_ItemsSelectAll.Name = "button_ItemsSelectAll"
        Me.button_ItemsSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.button_ItemsSelectAll.TabIndex = 11
        Me.button_ItemsSelectAll.Text = "Select All"
        '
        'tree_Export
        '
        Me.tree_Export.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tree_Export.AllowDrop = True
        Me.tree_Export.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tree_Export.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.tree_Export.BackgroundStyle.Class = "TreeBorderKey"
        Me.tree_Export.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tree_Export.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.tree_Export.ExpandWidth = 14
        Me.tree_Export.HotTracking = True
        Me.tree_Export.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.tree_Export.Location = New System.Drawing.Point(5, 3)
        Me.tree_Export.Name = "tree_Export"
        Me.tree_Export.NodeStyle = Me.ElementStyle1
        Me.tree_Export.PathSeparator = ";"
        Me.tree_Export.Size = New System.Drawing.Size(546, 352)
        Me.tree_Export.Styles.Add(Me.ElementStyle1)
        Me.tree_Export.TabIndex = 10
        Me.tree_Export.Text = "AdvTree1"
        '
        'ElementStyle1
        '
        Me.ElementStyle1.Class = ""
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'wpage_SelectGrowingSeasons
        '
        Me.wpage_SelectGrowingSeasons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectGrowingSeasons.AntiAlias = False
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.dateTo)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.Label2)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.Label1)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.dateFrom)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.button_GrowingSeasonClearAll)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.button_GrowingSeasonSelectAll)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.list_SelectGrowingSeasons)
        Me.wpage_SelectGrowingSeasons.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectGrowingSeasons.Name = "wpage_SelectGrowingSeasons"
        Me.wpage_SelectGrowingSeasons.PageDescription = "Select Growing Season/s to Export"
        Me.wpage_SelectGrowingSeasons.PageTitle = "Welcome to Export To Excel Wizard "
        Me.wpage_SelectGrowingSeasons.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_SelectGrowingSeasons.Style.Class = ""
        Me.wpage_SelectGrowingSeasons.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectGrowingSeasons.StyleMouseDown.Class = ""
        Me.wpage_SelectGrowingSeasons.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectGrowingSeasons.StyleMouseOver.Class = ""
        Me.wpage_SelectGrowingSeasons.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectGrowingSeasons.TabIndex = 8
        '
        'dateTo
        '
        Me.dateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateTo.Location = New System.Drawing.Point(98, 34)
        Me.dateTo.Name = "dateTo"
        Me.dateTo.Size = New System.Drawing.Size(108, 20)
        Me.dateTo.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Date To"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Date From"
        '
        'dateFrom
        '
        Me.dateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateFrom.Location = New System.Drawing.Point(98, 6)
        Me.dateFrom.Name = "dateFrom"
        Me.dateFrom.Size = New System.Drawing.Size(108, 20)
        Me.dateFrom.TabIndex = 17
        '
        'button_GrowingSeasonClearAll
        '
        Me.button_GrowingSeasonClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_GrowingSeasonClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_GrowingSeasonClearAll.Location = New System.Drawing.Point(557, 32)
        Me.button_GrowingSeasonClearAll.Name = "button_GrowingSeasonClearAll"
        Me.button_GrowingSeasonClearAll.Size = New System.Drawing.Size(75, 23)
        Me.button_GrowingSeasonClearAll.TabIndex = 16
        Me.button_GrowingSeasonClearAll.Text = "Clear All"
        Me.button_GrowingSeasonClearAll.Visible = False
        '
        'button_GrowingSeasonSelectAll
        '
        Me.button_GrowingSeasonSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_GrowingSeasonSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_GrowingSeasonSelectAll.Location = New System.Drawing.Point(557, 3)
        Me.button_GrowingSeasonSelectAll.Name = "button_GrowingSeasonSelectAll"
        Me.button_GrowingSeasonSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.button_GrowingSeasonSelectAll.TabIndex = CHART_GAP
        Me.button_GrowingSeasonSelectAll.Text = "Select All"
        Me.button_GrowingSeasonSelectAll.Visible = False
        '
        'list_SelectGrowingSeasons
        '
        Me.list_SelectGrowingSeasons.CheckBoxes = True
        Me.list_SelectGrowingSeasons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_GrowingSeason})
        Me.list_SelectGrowingSeasons.Location = New System.Drawing.Point(5, 186)
        Me.list_SelectGrowingSeasons.MultiSelect = False
        Me.list_SelectGrowingSeasons.Name = "list_SelectGrowingSeasons"
        Me.list_SelectGrowingSeasons.Size = New System.Drawing.Size(546, 169)
        Me.list_SelectGrowingSeasons.TabIndex = 0
        Me.list_SelectGrowingSeasons.UseCompatibleStateImageBehavior = False
        Me.list_SelectGrowingSeasons.View = System.Windows.Forms.View.Details
        Me.list_SelectGrowingSeasons.Visible = False
        '
        'col_GrowingSeason
        '
        Me.col_GrowingSeason.Text = "Growing Season"
        Me.col_GrowingSeason.Width = 400
        '
        'wpage_SelectAnalaytes
        '
        Me.wpage_SelectAnalaytes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectAnalaytes.AntiAlias = False
        Me.wpage_SelectAnalaytes.Controls.Add(Me.chkPlantSap)
        Me.wpage_SelectAnalaytes.Controls.Add(Me.lblListAnalyteType)
        Me.wpage_SelectAnalaytes.Controls.Add(Me.chkWater)
        Me.wpage_SelectAnalaytes.Controls.Add(Me.chkPlantTossie)
        Me.wpage_SelectAnalaytes.Controls.Add(Me.chkSoil)
        Me.wpage_SelectAnalaytes.Controls.Add(Me.list_SelectAnalytes)
        Me.wpage_SelectAnalaytes.Controls.Add(Me.button_AnalayteClearAll)
        Me.wpage_SelectAnalaytes.Controls.Add(Me.button_AnalyteSelectAll)
        Me.wpage_SelectAnalaytes.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectAnalaytes.Name = "wpage_SelectAnalaytes"
        Me.wpage_SelectAnalaytes.PageDescription = "Select Analyte/s to Export"
        Me.wpage_SelectAnalaytes.PageTitle = "Welcome to Export To Excel Wizard "
        Me.wpage_SelectAnalaytes.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_SelectAnalaytes.Style.Class = ""
        Me.wpage_SelectAnalaytes.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectAnalaytes.StyleMouseDown.Class = ""
        Me.wpage_SelectAnalaytes.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectAnalaytes.StyleMouseOver.Class = ""
        Me.wpage_SelectAnalaytes.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectAnalaytes.TabIndex = 9
        '
        'chkPlantSap
        '
        Me.chkPlantSap.AutoSize = True
        Me.chkPlantSap.Checked = True
        Me.chkPlantSap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlantSap.Location = New System.Drawing.Point(300, 9)
        Me.chkPlantSap.Name = "chkPlantSap"
        Me.chkPlantSap.Size = New System.Drawing.Size(72, 17)
        Me.chkPlantSap.TabIndex = 22
        Me.chkPlantSap.Text = "Plant Sap"
        Me.chkPlantSap.UseVisualStyleBackColor = True
        '
        'lblListAnalyteType
        '
        Me.lblListAnalyteType.AutoSize = True
        Me.lblListAnalyteType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListAnalyteType.Location = New System.Drawing.Point(5, 10)
        Me.lblListAnalyteType.Name = "lblListAnalyteType"
        Me.lblListAnalyteType.Size = New System.Drawing.Size(113, 13)
        Me.lblListAnalyteType.TabIndex = 21
        Me.lblListAnalyteType.Text = "List Analyte Type :"
        '
        'chkWater
        '
        Me.chkWater.AutoSize = True
        Me.chkWater.Checked = True
        Me.chkWater.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWater.Location = New System.Drawing.Point(400, 9)
        Me.chkWater.Name = "chkWater"
        Me.chkWater.Size = New System.Drawing.Size(55, 17)
        Me.chkWater.TabIndex = 20
        Me.chkWater.Text = "Water"
        Me.chkWater.UseVisualStyleBackColor = True
        '
        'chkPlantTossie
        '
        Me.chkPlantTossie.AutoSize = True
        Me.chkPlantTossie.Checked = True
        Me.chkPlantTossie.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlantTossie.Location = New System.Drawing.Point(195, 9)
        Me.chkPlantTossie.Name = "chkPlantTossie"
        Me.chkPlantTossie.Size = New System.Drawing.Size(84, 17)
        Me.chkPlantTossie.TabIndex = 19
        Me.chkPlantTossie.Text = "Plant Tissue"
        Me.chkPlantTossie.UseVisualStyleBackColor = True
        '
        'chkSoil
        '
        Me.chkSoil.AutoSize = True
        Me.chkSoil.Checked = True
        Me.chkSoil.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSoil.Location = New System.Drawing.Point(130, 9)
        Me.chkSoil.Name = "chkSoil"
        Me.chkSoil.Size = New System.Drawing.Size(43, 17)
        Me.chkSoil.TabIndex = 18
        Me.chkSoil.Text = "Soil"
        Me.chkSoil.UseVisualStyleBackColor = True
        '
        'list_SelectAnalytes
        '
        Me.list_SelectAnalytes.CheckBoxes = True
        Me.list_SelectAnalytes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_Analyte})
        Me.list_SelectAnalytes.Location = New System.Drawing.Point(8, 32)
        Me.list_SelectAnalytes.MultiSelect = False
        Me.list_SelectAnalytes.Name = "list_SelectAnalytes"
        Me.list_SelectAnalytes.Size = New System.Drawing.Size(543, 323)
        Me.list_SelectAnalytes.TabIndex = 17
        Me.list_SelectAnalytes.UseCompatibleStateImageBehavior = False
        Me.list_SelectAnalytes.View = System.Windows.Forms.View.Details
        '
        'col_Analyte
        '
        Me.col_Analyte.Text = "Analyte"
        Me.col_Analyte.Width = 400
        '
        'button_AnalayteClearAll
        '
        Me.button_AnalayteClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_AnalayteClearAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_AnalayteClearAll.Location = New System.Drawing.Point(557, 61)
        Me.button_AnalayteClearAll.Name = "button_AnalayteClearAll"
        Me.button_AnalayteClearAll.Size = New System.Drawing.Size(75, 23)
        Me.button_AnalayteClearAll.TabIndex = 16
        Me.button_AnalayteClearAll.Text = "Clear All"
        '
        'button_AnalyteSelectAll
        '
        Me.button_AnalyteSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_AnalyteSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_AnalyteSelectAll.Location = New System.Drawing.Point(557, 32)
        Me.button_AnalyteSelectAll.Name = "button_AnalyteSelectAll"
        Me.button_AnalyteSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.button_AnalyteSelectAll.TabIndex = CHART_GAP
        Me.button_AnalyteSelectAll.Text = "Select All"
        '
        'wpage_SelectEvaluation
        '
        Me.wpage_SelectEvaluation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectEvaluation.AntiAlias = False
        Me.wpage_SelectEvaluation.Controls.Add(Me.list_SelectEvaluation)
        Me.wpage_SelectEvaluation.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectEvaluation.Name = "wpage_SelectEvaluation"
        Me.wpage_SelectEvaluation.PageDescription = "Select Evaluation to Export"
        Me.wpage_SelectEvaluation.PageTitle = "Welcome to Export To Excel Wizard "
        Me.wpage_SelectEvaluation.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_SelectEvaluation.Style.Class = ""
        Me.wpage_SelectEvaluation.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectEvaluation.StyleMouseDown.Class = ""
        Me.wpage_SelectEvaluation.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectEvaluation.StyleMouseOver.Class = ""
        Me.wpage_SelectEvaluation.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectEvaluation.TabIndex = 10
        '
        'list_SelectEvaluation
        '
        Me.list_SelectEvaluation.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_Evaluation})
        Me.list_SelectEvaluation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.list_SelectEvaluation.FullRowSelect = True
        Me.list_SelectEvaluation.HideSelection = False
        Me.list_SelectEvaluation.Location = New System.Drawing.Point(0, 0)
        Me.list_SelectEvaluation.MultiSelect = False
        Me.list_SelectEvaluation.Name = "list_SelectEvaluation"
        Me.list_SelectEvaluation.Size = New System.Drawing.Size(637, 358)
        Me.list_SelectEvaluation.TabIndex = 17
        Me.list_SelectEvaluation.UseCompatibleStateImageBehavior = False
        Me.list_SelectEvaluation.View = System.Windows.Forms.View.Details
        '
        'col_Evaluation
        '
        Me.col_Evaluation.Text = "Evaluation"
        Me.col_Evaluation.Width = 490
        '
        'wpage_SelectPlantEvaluation
        '
        Me.wpage_SelectPlantEvaluation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectPlantEvaluation.AntiAlias = False
        Me.wpage_SelectPlantEvaluation.Controls.Add(Me.grid_EvaluationPlant)
        Me.wpage_SelectPlantEvaluation.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectPlantEvaluation.Name = "wpage_SelectPlantEvaluation"
        Me.wpage_SelectPlantEvaluation.PageDescription = "Select Plant Evaluation to Export"
        Me.wpage_SelectPlantEvaluation.PageTitle = "Welcome to Export To Excel Wizard "
        Me.wpage_SelectPlantEvaluation.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_SelectPlantEvaluation.Style.Class = ""
        Me.wpage_SelectPlantEvaluation.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectPlantEvaluation.StyleMouseDown.Class = ""
        Me.wpage_SelectPlantEvaluation.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectPlantEvaluation.StyleMouseOver.Class = ""
        Me.wpage_SelectPlantEvaluation.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectPlantEvaluation.TabIndex = 11
        '
        'grid_EvaluationPlant
        '
        Me.grid_EvaluationPlant.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_EvaluationPlant.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_EvaluationPlant.ColumnInfo = "3,0,0,0,0,85,Columns:0{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grid_EvaluationPlant.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_EvaluationPlant.Location = New System.Drawing.Point(0, 0)
        Me.grid_EvaluationPlant.Name = "grid_EvaluationPlant"
        Me.grid_EvaluationPlant.Rows.Count = 1
        Me.grid_EvaluationPlant.Rows.DefaultSize = 17
        Me.grid_EvaluationPlant.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_EvaluationPlant.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.grid_EvaluationPlant.Size = New System.Drawing.Size(637, 358)
        Me.grid_EvaluationPlant.TabIndex = 0
        '
        'wpage_GenerateChart
        '
        Me.wpage_GenerateChart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_GenerateChart.AntiAlias = False
        Me.wpage_GenerateChart.Controls.Add(Me.check_PaddockNameForX)
        Me.wpage_GenerateChart.Controls.Add(Me.pnlChartOptions)
        Me.wpage_GenerateChart.Controls.Add(Me.lblChartOptions)
        Me.wpage_GenerateChart.Location = New System.Drawing.Point(7, 72)
        Me.wpage_GenerateChart.Name = "wpage_GenerateChart"
        Me.wpage_GenerateChart.PageDescription = "Click Finish Button to Start Exporting"
        Me.wpage_GenerateChart.PageTitle = "Welcome to Export To Excel Wizard "
        Me.wpage_GenerateChart.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_GenerateChart.Style.Class = ""
        Me.wpage_GenerateChart.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_GenerateChart.StyleMouseDown.Class = ""
        Me.wpage_GenerateChart.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_GenerateChart.StyleMouseOver.Class = ""
        Me.wpage_GenerateChart.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_GenerateChart.TabIndex = 12
        '
        'check_PaddockNameForX
        '
        Me.check_PaddockNameForX.AutoSize = True
        Me.check_PaddockNameForX.Location = New System.Drawing.Point(33, 232)
        Me.check_PaddockNameForX.Name = "check_PaddockNameForX"
        Me.check_PaddockNameForX.Size = New System.Drawing.Size(208, 17)
        Me.check_PaddockNameForX.TabIndex = 25
        Me.check_PaddockNameForX.Text = "Use Paddock Name for X Axis in Chart"
        Me.check_PaddockNameForX.UseVisualStyleBackColor = True
        Me.check_PaddockNameForX.Visible = False
        '
        'pnlChartOptions
        '
        Me.pnlChartOptions.Controls.Add(Me.chkPerPaddock)
        Me.pnlChartOptions.Controls.Add(Me.radTime)
        Me.pnlChartOptions.Controls.Add(Me.radPaddock)
        Me.pnlChartOptions.Controls.Add(Me.Label3)
        Me.pnlChartOptions.Controls.Add(Me.check_AnalyteChart)
        Me.pnlChartOptions.Location = New System.Drawing.Point(33, 33)
        Me.pnlChartOptions.Name = "pnlChartOptions"
        Me.pnlChartOptions.Size = New System.Drawing.Size(548, 172)
        Me.pnlChartOptions.TabIndex = 0
        '
        'chkPerPaddock
        '
        Me.chkPerPaddock.AutoSize = True
        Me.chkPerPaddock.Checked = True
        Me.chkPerPaddock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPerPaddock.Enabled = False
        Me.chkPerPaddock.Location = New System.Drawing.Point(39, 106)
        Me.chkPerPaddock.Name = "chkPerPaddock"
        Me.chkPerPaddock.Size = New System.Drawing.Size(167, 17)
        Me.chkPerPaddock.TabIndex = 26
        Me.chkPerPaddock.Text = "Generate Graph Per Paddock"
        Me.chkPerPaddock.UseVisualStyleBackColor = True
        '
        'radTime
        '
        Me.radTime.AutoSize = True
        Me.radTime.Location = New System.Drawing.Point(16, 84)
        Me.radTime.Name = "radTime"
        Me.radTime.Size = New System.Drawing.Size(94, 17)
        Me.radTime.TabIndex = 25
        Me.radTime.Text = "Sampling Date"
        Me.radTime.UseVisualStyleBackColor = True
        '
        'radPaddock
        '
        Me.radPaddock.AutoSize = True
        Me.radPaddock.Checked = True
        Me.radPaddock.Location = New System.Drawing.Point(16, 63)
        Me.radPaddock.Name = "radPaddock"
        Me.radPaddock.Size = New System.Drawing.Size(99, 17)
        Me.radPaddock.TabIndex = 24
        Me.radPaddock.TabStop = True
        Me.radPaddock.Text = "Paddock Name"
        Me.radPaddock.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "X Axis in Chart"
        '
        'check_AnalyteChart
        '
        Me.check_AnalyteChart.AutoSize = True
        Me.check_AnalyteChart.Checked = True
        Me.check_AnalyteChart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.check_AnalyteChart.Location = New System.Drawing.Point(CHART_GAP, 8)
        Me.check_AnalyteChart.Name = "check_AnalyteChart"
        Me.check_AnalyteChart.Size = New System.Drawing.Size(169, 17)
        Me.check_AnalyteChart.TabIndex = 22
        Me.check_AnalyteChart.Text = "Generate Trend Analysis chart"
        Me.check_AnalyteChart.UseVisualStyleBackColor = True
        '
        'lblChartOptions
        '
        Me.lblChartOptions.Location = New System.Drawing.Point(30, 16)
        Me.lblChartOptions.Name = "lblChartOptions"
        Me.lblChartOptions.Size = New System.Drawing.Size(447, 20)
        Me.lblChartOptions.TabIndex = 22
        Me.lblChartOptions.Text = "Chart Options:"
        '
        'imagelist_TreeView
        '
        Me.imagelist_TreeView.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imagelist_TreeView.ImageSize = New System.Drawing.Size(16, 16)
        Me.imagelist_TreeView.TransparentColor = System.Drawing.Color.Transparent
        '
        'form_TrendAnalysisExportWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(651, 488)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "form_TrendAnalysisExportWizard"
        Me.Text = "Export To Excel"
        Me.wizard_Main.ResumeLayout(False)
        Me.wpage_SelectItems.ResumeLayout(False)
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpage_SelectGrowingSeasons.ResumeLayout(False)
        Me.wpage_SelectGrowingSeasons.PerformLayout()
        Me.wpage_SelectAnalaytes.ResumeLayout(False)
        Me.wpage_SelectAnalaytes.PerformLayout()
        Me.wpage_SelectEvaluation.ResumeLayout(False)
        Me.wpage_SelectPlantEvaluation.ResumeLayout(False)
        CType(Me.grid_EvaluationPlant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpage_GenerateChart.ResumeLayout(False)
        Me.wpage_GenerateChart.PerformLayout()
        Me.pnlChartOptions.ResumeLayout(False)
        Me.pnlChartOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
