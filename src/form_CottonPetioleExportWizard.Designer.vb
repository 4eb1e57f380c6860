Partial Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_CottonPetioleExportWizard))
        Me.wizard_Main = New DevComponents.DotNetBar.Wizard
        Me.wpage_SelectItems = New DevComponents.DotNetBar.WizardPage
        Me.button_ItemsClearAll = New System.Windows.Forms.Button
        Me.button_ItemsSelectAll = New System.Windows.Forms.Button
        Me.tree_Export = New DevComponents.AdvTree.AdvTree
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.wpage_SelectGrowingSeasons = New DevComponents.DotNetBar.WizardPage
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMETStation = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdSamples = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.button_GrowingSeasonClearAll = New System.Windows.Forms.Button
        Me.button_GrowingSeasonSelectAll = New System.Windows.Forms.Button
        Me.list_SelectGrowingSeasons = New System.Windows.Forms.ListView
        Me.col_Select = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.col_Barcode = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.col_Product = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.col_SampleDate = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.col_DayDegrees = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.wpage_SetInCropN = New DevComponents.DotNetBar.WizardPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radDryland = New System.Windows.Forms.RadioButton
        Me.radIrrigated = New System.Windows.Forms.RadioButton
        Me.grdInCropN = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.imagelist_TreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.grpSampleDates = New System.Windows.Forms.GroupBox
        Me.dateTo = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dateFrom = New System.Windows.Forms.DateTimePicker
        Me.wizard_Main.SuspendLayout()
        Me.wpage_SelectItems.SuspendLayout()
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpage_SelectGrowingSeasons.SuspendLayout()
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpage_SetInCropN.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdInCropN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSampleDates.SuspendLayout()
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
        Me.wizard_Main.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.wizard_Main.Location = New System.Drawing.Point(0, 0)
        Me.wizard_Main.Name = "wizard_Main"
        Me.wizard_Main.Size = New System.Drawing.Size(651, 488)
        Me.wizard_Main.TabIndex = 2
        Me.wizard_Main.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.wpage_SelectItems, Me.wpage_SelectGrowingSeasons, Me.wpage_SetInCropN})
        '
        'wpage_SelectItems
        '
        '
        '
        '
        Me.wpage_SelectItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectItems.AntiAlias = False
        Me.wpage_SelectItems.Controls.Add(Me.grpSampleDates)
        Me.wpage_SelectItems.Controls.Add(Me.button_ItemsClearAll)
        Me.wpage_SelectItems.Controls.Add(Me.button_ItemsSelectAll)
        Me.wpage_SelectItems.Controls.Add(Me.tree_Export)
        Me.wpage_SelectItems.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectItems.Name = "wpage_SelectItems"
        Me.wpage_SelectItems.PageDescription = "Select Paddock"
        Me.wpage_SelectItems.PageTitle = "Welcome to Cotton Petiole - Export To Excel Report Wizard "
        Me.wpage_SelectItems.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_SelectItems.Style.Class = ""
        Me.wpage_SelectItems.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_SelectItems.StyleMouseDown.Class = ""
        Me.wpage_SelectItems.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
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
        Me.button_ItemsClearAll.Visible = False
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
        Me.button_ItemsSelectAll.Visible = False
        '
        'tree_Export
        '
        Me.tree_Export.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tree_Export.AllowDrop = True
        Me.tree_Export.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tree_Export.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.tree_Export.BackgroundStyle.Class = "TreeBorderKey"
        Me.tree_Export.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tree_Export.DragDropEnabled = False
        Me.tree_Export.DragDropNodeCopyEnabled = False
        Me.tree_Export.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.tree_Export.ExpandWidth = 14
        Me.tree_Export.HotTracking = True
        Me.tree_Export.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tree_Export.Location = New System.Drawing.Point(5, 61)
        Me.tree_Export.MultiNodeDragCountVisible = False
        Me.tree_Export.MultiNodeDragDropAllowed = False
        Me.tree_Export.Name = "tree_Export"
        Me.tree_Export.NodeStyle = Me.ElementStyle1
        Me.tree_Export.PathSeparator = ";"
        Me.tree_Export.SelectionPerCell = True
        Me.tree_Export.Size = New System.Drawing.Size(546, 294)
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
        '
        '
        '
        Me.wpage_SelectGrowingSeasons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SelectGrowingSeasons.AntiAlias = False
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.txtComments)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.Label2)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.txtMETStation)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.Label1)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.grdSamples)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.button_GrowingSeasonClearAll)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.button_GrowingSeasonSelectAll)
        Me.wpage_SelectGrowingSeasons.Controls.Add(Me.list_SelectGrowingSeasons)
        Me.wpage_SelectGrowingSeasons.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SelectGrowingSeasons.Name = "wpage_SelectGrowingSeasons"
        Me.wpage_SelectGrowingSeasons.PageDescription = "Select Plant Tests"
        Me.wpage_SelectGrowingSeasons.PageTitle = "Welcome to Cotton Petiole - Export To Excel Report Wizard "
        Me.wpage_SelectGrowingSeasons.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_SelectGrowingSeasons.Style.Class = ""
        Me.wpage_SelectGrowingSeasons.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_SelectGrowingSeasons.StyleMouseDown.Class = ""
        Me.wpage_SelectGrowingSeasons.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_SelectGrowingSeasons.StyleMouseOver.Class = ""
        Me.wpage_SelectGrowingSeasons.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SelectGrowingSeasons.TabIndex = 8
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(124, 30)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(411, 45)
        Me.txtComments.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Comments"
        '
        'txtMETStation
        '
        Me.txtMETStation.Location = New System.Drawing.Point(124, 5)
        Me.txtMETStation.Name = "txtMETStation"
        Me.txtMETStation.Size = New System.Drawing.Size(160, 20)
        Me.txtMETStation.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "MET Station"
        '
        'grdSamples
        '
        Me.grdSamples.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSamples.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdSamples.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdSamples.ColumnInfo = resources.GetString("grdSamples.ColumnInfo")
        Me.grdSamples.Location = New System.Drawing.Point(26, 87)
        Me.grdSamples.Name = "grdSamples"
        Me.grdSamples.Rows.DefaultSize = 20
        Me.grdSamples.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSamples.Size = New System.Drawing.Size(509, 238)
        Me.grdSamples.StyleInfo = resources.GetString("grdSamples.StyleInfo")
        Me.grdSamples.TabIndex = 21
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
        Me.button_GrowingSeasonSelectAll.TabIndex = 15
        Me.button_GrowingSeasonSelectAll.Text = "Select All"
        Me.button_GrowingSeasonSelectAll.Visible = False
        '
        'list_SelectGrowingSeasons
        '
        Me.list_SelectGrowingSeasons.CheckBoxes = True
        Me.list_SelectGrowingSeasons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_Select, Me.col_Barcode, Me.col_Product, Me.col_SampleDate, Me.col_DayDegrees})
        Me.list_SelectGrowingSeasons.Location = New System.Drawing.Point(5, 315)
        Me.list_SelectGrowingSeasons.MultiSelect = False
        Me.list_SelectGrowingSeasons.Name = "list_SelectGrowingSeasons"
        Me.list_SelectGrowingSeasons.Size = New System.Drawing.Size(546, 43)
        Me.list_SelectGrowingSeasons.TabIndex = 0
        Me.list_SelectGrowingSeasons.UseCompatibleStateImageBehavior = False
        Me.list_SelectGrowingSeasons.View = System.Windows.Forms.View.Details
        Me.list_SelectGrowingSeasons.Visible = False
        '
        'col_Select
        '
        Me.col_Select.Text = "Selected"
        Me.col_Select.Width = 40
        '
        'col_Barcode
        '
        Me.col_Barcode.Text = "Barcode"
        Me.col_Barcode.Width = 80
        '
        'col_Product
        '
        Me.col_Product.Text = "Product"
        Me.col_Product.Width = 80
        '
        'col_SampleDate
        '
        Me.col_SampleDate.Text = "SampleDate"
        Me.col_SampleDate.Width = 80
        '
        'col_DayDegrees
        '
        Me.col_DayDegrees.Text = "Day°"
        Me.col_DayDegrees.Width = 80
        '
        'wpage_SetInCropN
        '
        '
        '
        '
        Me.wpage_SetInCropN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wpage_SetInCropN.Controls.Add(Me.GroupBox1)
        Me.wpage_SetInCropN.Controls.Add(Me.grdInCropN)
        Me.wpage_SetInCropN.Location = New System.Drawing.Point(7, 72)
        Me.wpage_SetInCropN.Name = "wpage_SetInCropN"
        Me.wpage_SetInCropN.PageDescription = "Supply InCropN Data"
        Me.wpage_SetInCropN.PageTitle = "Welcome to Cotton Petiole - Export To Excel Report Wizard "
        Me.wpage_SetInCropN.Size = New System.Drawing.Size(637, 358)
        '
        '
        '
        Me.wpage_SetInCropN.Style.Class = ""
        Me.wpage_SetInCropN.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_SetInCropN.StyleMouseDown.Class = ""
        Me.wpage_SetInCropN.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.wpage_SetInCropN.StyleMouseOver.Class = ""
        Me.wpage_SetInCropN.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.wpage_SetInCropN.TabIndex = 9
        Me.wpage_SetInCropN.Text = "WizardPage1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radDryland)
        Me.GroupBox1.Controls.Add(Me.radIrrigated)
        Me.GroupBox1.Location = New System.Drawing.Point(85, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(250, 56)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Production Type"
        '
        'radDryland
        '
        Me.radDryland.AutoSize = True
        Me.radDryland.Location = New System.Drawing.Point(138, 20)
        Me.radDryland.Name = "radDryland"
        Me.radDryland.Size = New System.Drawing.Size(61, 17)
        Me.radDryland.TabIndex = 26
        Me.radDryland.Text = "Dryland"
        Me.radDryland.UseVisualStyleBackColor = True
        '
        'radIrrigated
        '
        Me.radIrrigated.AutoSize = True
        Me.radIrrigated.Checked = True
        Me.radIrrigated.Location = New System.Drawing.Point(56, 20)
        Me.radIrrigated.Name = "radIrrigated"
        Me.radIrrigated.Size = New System.Drawing.Size(63, 17)
        Me.radIrrigated.TabIndex = 25
        Me.radIrrigated.TabStop = True
        Me.radIrrigated.Text = "Irrigated"
        Me.radIrrigated.UseVisualStyleBackColor = True
        '
        'grdInCropN
        '
        Me.grdInCropN.AllowAddNew = True
        Me.grdInCropN.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdInCropN.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdInCropN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.grdInCropN.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdInCropN.ColumnInfo = resources.GetString("grdInCropN.ColumnInfo")
        Me.grdInCropN.ExtendLastCol = True
        Me.grdInCropN.Location = New System.Drawing.Point(85, 83)
        Me.grdInCropN.Name = "grdInCropN"
        Me.grdInCropN.Rows.DefaultSize = 20
        Me.grdInCropN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdInCropN.Size = New System.Drawing.Size(250, 245)
        Me.grdInCropN.StyleInfo = resources.GetString("grdInCropN.StyleInfo")
        Me.grdInCropN.TabIndex = 22
        '
        'imagelist_TreeView
        '
        Me.imagelist_TreeView.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imagelist_TreeView.ImageSize = New System.Drawing.Size(16, 16)
        Me.imagelist_TreeView.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpSampleDates
        '
        Me.grpSampleDates.Controls.Add(Me.dateTo)
        Me.grpSampleDates.Controls.Add(Me.Label3)
        Me.grpSampleDates.Controls.Add(Me.Label4)
        Me.grpSampleDates.Controls.Add(Me.dateFrom)
        Me.grpSampleDates.Location = New System.Drawing.Point(8, 0)
        Me.grpSampleDates.Name = "grpSampleDates"
        Me.grpSampleDates.Size = New System.Drawing.Size(543, 55)
        Me.grpSampleDates.TabIndex = 27
        Me.grpSampleDates.TabStop = False
        Me.grpSampleDates.Text = "Filter Sample Dates"
        '
        'dateTo
        '
        Me.dateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateTo.Location = New System.Drawing.Point(273, 19)
        Me.dateTo.Name = "dateTo"
        Me.dateTo.Size = New System.Drawing.Size(108, 20)
        Me.dateTo.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(211, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(COLOR_WARNING, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Date To"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Date From"
        '
        'dateFrom
        '
        Me.dateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateFrom.Location = New System.Drawing.Point(78, 19)
        Me.dateFrom.Name = "dateFrom"
        Me.dateFrom.Size = New System.Drawing.Size(108, 20)
        Me.dateFrom.TabIndex = 21
        '
        'form_CottonPetioleExportWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(651, 488)
        Me.Controls.Add(Me.wizard_Main)
        Me.Name = "form_CottonPetioleExportWizard"
        Me.Text = "Cotton Petiole - Export To Excel"
        Me.wizard_Main.ResumeLayout(False)
        Me.wpage_SelectItems.ResumeLayout(False)
        CType(Me.tree_Export, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpage_SelectGrowingSeasons.ResumeLayout(False)
        Me.wpage_SelectGrowingSeasons.PerformLayout()
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpage_SetInCropN.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdInCropN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSampleDates.ResumeLayout(False)
        Me.grpSampleDates.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wizard_Main As DevComponents.DotNetBar.Wizard
    Friend WithEvents wpage_SelectItems As DevComponents.DotNetBar.WizardPage

End Class
