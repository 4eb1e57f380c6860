<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListFertilizer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListFertilizer))
        Me.list_Fertilizer = New System.Windows.Forms.ListView()
        Me.button_Cancel = New System.Windows.Forms.Button()
        Me.button_OK = New System.Windows.Forms.Button()
        Me.button_Details = New System.Windows.Forms.Button()
        Me.gbxBlendSelection = New System.Windows.Forms.GroupBox()
        Me.option_Other = New System.Windows.Forms.RadioButton()
        Me.option_Favourites = New System.Windows.Forms.RadioButton()
        Me.option_All = New System.Windows.Forms.RadioButton()
        Me.combo_ApplicationType = New System.Windows.Forms.ComboBox()
        Me.lblApplicationType = New System.Windows.Forms.Label()
        Me.button_TimingComment = New System.Windows.Forms.Button()
        Me.text_TimingComment = New System.Windows.Forms.TextBox()
        Me.combo_TimingComment = New System.Windows.Forms.ComboBox()
        Me.lblTimingComment = New System.Windows.Forms.Label()
        Me.button_ApplicationComment = New System.Windows.Forms.Button()
        Me.text_ApplicationComment = New System.Windows.Forms.TextBox()
        Me.combo_ApplicationComment = New System.Windows.Forms.ComboBox()
        Me.lblApplicationComment = New System.Windows.Forms.Label()
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.button_Favourites = New System.Windows.Forms.Button()
        Me.pnlComments = New System.Windows.Forms.Panel()
        Me.grid_Rates = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkUseLastComment = New System.Windows.Forms.CheckBox()
        Me.ContextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar()
        Me.contextMenu_Action = New DevComponents.DotNetBar.ButtonItem()
        Me.menu_Select = New DevComponents.DotNetBar.ButtonItem()
        Me.menu_Details = New DevComponents.DotNetBar.ButtonItem()
        Me.menu_Add = New DevComponents.DotNetBar.ButtonItem()
        Me.menu_Edit = New DevComponents.DotNetBar.ButtonItem()
        Me.menu_Delete = New DevComponents.DotNetBar.ButtonItem()
        Me.menu_Favourites = New DevComponents.DotNetBar.ButtonItem()
        Me.TabControl_Analysis = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.grid_Nutrient = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.tab_Nutrient = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.grid_Ingredients = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.tab_Ingredients = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.grid_Analysis = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.tab_Analysis = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.gbxBlendSelection.SuspendLayout()
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlComments.SuspendLayout()
        CType(Me.grid_Rates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Analysis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Analysis.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        CType(Me.grid_Nutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel3.SuspendLayout()
        CType(Me.grid_Ingredients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel2.SuspendLayout()
        CType(Me.grid_Analysis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'list_Fertilizer
        '
        Me.ContextMenuBar1.SetContextMenuEx(Me.list_Fertilizer, Me.contextMenu_Action)
        Me.list_Fertilizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.list_Fertilizer.FullRowSelect = True
        Me.list_Fertilizer.Location = New System.Drawing.Point(0, 0)
        Me.list_Fertilizer.MultiSelect = False
        Me.list_Fertilizer.Name = "list_Fertilizer"
        Me.list_Fertilizer.Size = New System.Drawing.Size(695, 221)
        Me.list_Fertilizer.TabIndex = 3
        Me.list_Fertilizer.UseCompatibleStateImageBehavior = False
        '
        'button_Cancel
        '
        Me.button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Cancel.Location = New System.Drawing.Point(707, 36)
        Me.button_Cancel.Name = "button_Cancel"
        Me.button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.button_Cancel.TabIndex = 6
        Me.button_Cancel.Text = "&Cancel"
        '
        'button_OK
        '
        Me.button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_OK.Location = New System.Drawing.Point(707, 4)
        Me.button_OK.Name = "button_OK"
        Me.button_OK.Size = New System.Drawing.Size(75, 23)
        Me.button_OK.TabIndex = 5
        Me.button_OK.Text = "&OK"
        '
        'button_Details
        '
        Me.button_Details.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Details.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Details.Location = New System.Drawing.Point(707, 162)
        Me.button_Details.Name = "button_Details"
        Me.button_Details.Size = New System.Drawing.Size(75, 23)
        Me.button_Details.TabIndex = 8
        Me.button_Details.Text = "Details"
        '
        'gbxBlendSelection
        '
        Me.gbxBlendSelection.Controls.Add(Me.option_Other)
        Me.gbxBlendSelection.Controls.Add(Me.option_Favourites)
        Me.gbxBlendSelection.Controls.Add(Me.option_All)
        Me.gbxBlendSelection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxBlendSelection.Location = New System.Drawing.Point(288, 0)
        Me.gbxBlendSelection.Name = "gbxBlendSelection"
        Me.gbxBlendSelection.Size = New System.Drawing.Size(208, 30)
        Me.gbxBlendSelection.TabIndex = 2
        Me.gbxBlendSelection.TabStop = False
        Me.gbxBlendSelection.Text = "Product Selection"
        '
        'option_Other
        '
        Me.option_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.option_Other.Location = New System.Drawing.Point(144, 12)
        Me.option_Other.Name = "option_Other"
        Me.option_Other.Size = New System.Drawing.Size(56, 16)
        Me.option_Other.TabIndex = 2
        Me.option_Other.Text = "Others"
        '
        'option_Favourites
        '
        Me.option_Favourites.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.option_Favourites.Location = New System.Drawing.Point(64, 12)
        Me.option_Favourites.Name = "option_Favourites"
        Me.option_Favourites.Size = New System.Drawing.Size(72, 16)
        Me.option_Favourites.TabIndex = 1
        Me.option_Favourites.Text = "Favourites"
        '
        'option_All
        '
        Me.option_All.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.option_All.Location = New System.Drawing.Point(16, 12)
        Me.option_All.Name = "option_All"
        Me.option_All.Size = New System.Drawing.Size(40, 16)
        Me.option_All.TabIndex = 0
        Me.option_All.Text = "All"
        '
        'combo_ApplicationType
        '
        Me.combo_ApplicationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_ApplicationType.Location = New System.Drawing.Point(88, 8)
        Me.combo_ApplicationType.Name = "combo_ApplicationType"
        Me.combo_ApplicationType.Size = New System.Drawing.Size(194, 21)
        Me.combo_ApplicationType.TabIndex = 1
        '
        'lblApplicationType
        '
        Me.lblApplicationType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblApplicationType.Location = New System.Drawing.Point(0, 8)
        Me.lblApplicationType.Name = "lblApplicationType"
        Me.lblApplicationType.Size = New System.Drawing.Size(80, 21)
        Me.lblApplicationType.TabIndex = 0
        Me.lblApplicationType.Text = "Application Type"
        '
        'button_TimingComment
        '
        Me.button_TimingComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_TimingComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_TimingComment.Location = New System.Drawing.Point(639, 32)
        Me.button_TimingComment.Name = "button_TimingComment"
        Me.button_TimingComment.Size = New System.Drawing.Size(60, 21)
        Me.button_TimingComment.TabIndex = 7
        Me.button_TimingComment.Text = "Select"
        '
        'text_TimingComment
        '
        Me.text_TimingComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_TimingComment.Location = New System.Drawing.Point(224, 32)
        Me.text_TimingComment.Name = "text_TimingComment"
        Me.text_TimingComment.ReadOnly = True
        Me.text_TimingComment.Size = New System.Drawing.Size(407, 20)
        Me.text_TimingComment.TabIndex = 6
        Me.text_TimingComment.TabStop = False
        '
        'combo_TimingComment
        '
        Me.combo_TimingComment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_TimingComment.Location = New System.Drawing.Point(120, 32)
        Me.combo_TimingComment.Name = "combo_TimingComment"
        Me.combo_TimingComment.Size = New System.Drawing.Size(100, 21)
        Me.combo_TimingComment.TabIndex = 5
        '
        'lblTimingComment
        '
        Me.lblTimingComment.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimingComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTimingComment.Location = New System.Drawing.Point(8, 32)
        Me.lblTimingComment.Name = "lblTimingComment"
        Me.lblTimingComment.Size = New System.Drawing.Size(104, 21)
        Me.lblTimingComment.TabIndex = 4
        Me.lblTimingComment.Text = "Timing Comment"
        '
        'button_ApplicationComment
        '
        Me.button_ApplicationComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_ApplicationComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_ApplicationComment.Location = New System.Drawing.Point(639, 8)
        Me.button_ApplicationComment.Name = "button_ApplicationComment"
        Me.button_ApplicationComment.Size = New System.Drawing.Size(60, 21)
        Me.button_ApplicationComment.TabIndex = 3
        Me.button_ApplicationComment.Text = "Select"
        '
        'text_ApplicationComment
        '
        Me.text_ApplicationComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_ApplicationComment.Location = New System.Drawing.Point(224, 8)
        Me.text_ApplicationComment.Name = "text_ApplicationComment"
        Me.text_ApplicationComment.ReadOnly = True
        Me.text_ApplicationComment.Size = New System.Drawing.Size(407, 20)
        Me.text_ApplicationComment.TabIndex = 2
        Me.text_ApplicationComment.TabStop = False
        '
        'combo_ApplicationComment
        '
        Me.combo_ApplicationComment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_ApplicationComment.Location = New System.Drawing.Point(120, 8)
        Me.combo_ApplicationComment.Name = "combo_ApplicationComment"
        Me.combo_ApplicationComment.Size = New System.Drawing.Size(100, 21)
        Me.combo_ApplicationComment.TabIndex = 1
        '
        'lblApplicationComment
        '
        Me.lblApplicationComment.BackColor = System.Drawing.SystemColors.Control
        Me.lblApplicationComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblApplicationComment.Location = New System.Drawing.Point(8, 8)
        Me.lblApplicationComment.Name = "lblApplicationComment"
        Me.lblApplicationComment.Size = New System.Drawing.Size(104, 21)
        Me.lblApplicationComment.TabIndex = 0
        Me.lblApplicationComment.Text = "Application Comment"
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        '
        'button_Favourites
        '
        Me.button_Favourites.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Favourites.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Favourites.Location = New System.Drawing.Point(707, 113)
        Me.button_Favourites.Name = "button_Favourites"
        Me.button_Favourites.Size = New System.Drawing.Size(75, 23)
        Me.button_Favourites.TabIndex = 7
        Me.button_Favourites.Text = "Favourites"
        '
        'pnlComments
        '
        Me.pnlComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlComments.BackColor = System.Drawing.Color.Transparent
        Me.pnlComments.Controls.Add(Me.grid_Rates)
        Me.pnlComments.Controls.Add(Me.chkUseLastComment)
        Me.pnlComments.Controls.Add(Me.button_ApplicationComment)
        Me.pnlComments.Controls.Add(Me.text_ApplicationComment)
        Me.pnlComments.Controls.Add(Me.combo_ApplicationComment)
        Me.pnlComments.Controls.Add(Me.button_TimingComment)
        Me.pnlComments.Controls.Add(Me.text_TimingComment)
        Me.pnlComments.Controls.Add(Me.combo_TimingComment)
        Me.pnlComments.Controls.Add(Me.lblTimingComment)
        Me.pnlComments.Controls.Add(Me.lblApplicationComment)
        Me.pnlComments.Location = New System.Drawing.Point(0, 365)
        Me.pnlComments.Name = "pnlComments"
        Me.pnlComments.Size = New System.Drawing.Size(791, 124)
        Me.pnlComments.TabIndex = 4
        '
        'grid_Rates
        '
        Me.grid_Rates.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_Rates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_Rates.ColumnInfo = "7,1,0,0,0,85,Columns:"
        Me.grid_Rates.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_Rates.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_Rates.Location = New System.Drawing.Point(4, 64)
        Me.grid_Rates.Name = "grid_Rates"
        Me.grid_Rates.Rows.Count = 2
        Me.grid_Rates.Rows.DefaultSize = 17
        Me.grid_Rates.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.grid_Rates.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_Rates.ShowSort = False
        Me.grid_Rates.Size = New System.Drawing.Size(695, 56)
        Me.grid_Rates.StyleInfo = resources.GetString("grid_Rates.StyleInfo")
        Me.grid_Rates.TabIndex = 8
        '
        'chkUseLastComment
        '
        Me.chkUseLastComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUseLastComment.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseLastComment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseLastComment.Location = New System.Drawing.Point(703, 40)
        Me.chkUseLastComment.Name = "chkUseLastComment"
        Me.chkUseLastComment.Size = New System.Drawing.Size(88, 40)
        Me.chkUseLastComment.TabIndex = 9
        Me.chkUseLastComment.Text = "Use Last Comments and Rates"
        Me.chkUseLastComment.UseVisualStyleBackColor = False
        '
        'ContextMenuBar1
        '
        Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_Action})
        Me.ContextMenuBar1.Location = New System.Drawing.Point(0, 0)
        Me.ContextMenuBar1.Name = "ContextMenuBar1"
        Me.ContextMenuBar1.Size = New System.Drawing.Size(150, 25)
        Me.ContextMenuBar1.Stretch = True
        Me.ContextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.ContextMenuBar1.TabIndex = 27
        Me.ContextMenuBar1.TabStop = False
        '
        'contextMenu_Action
        '
        Me.contextMenu_Action.AutoExpandOnClick = True
        Me.contextMenu_Action.GlobalName = "contextMenu_Action"
        Me.contextMenu_Action.Name = "contextMenu_Action"
        Me.contextMenu_Action.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menu_Select, Me.menu_Details, Me.menu_Add, Me.menu_Edit, Me.menu_Delete, Me.menu_Favourites})
        Me.contextMenu_Action.Text = "Action"
        '
        'menu_Select
        '
        Me.menu_Select.Icon = CType(resources.GetObject("menu_Select.Icon"), System.Drawing.Icon)
        Me.menu_Select.Name = "menu_Select"
        Me.menu_Select.Text = "Select"
        '
        'menu_Details
        '
        Me.menu_Details.Icon = CType(resources.GetObject("menu_Details.Icon"), System.Drawing.Icon)
        Me.menu_Details.Name = "menu_Details"
        Me.menu_Details.Text = "Details"
        '
        'menu_Add
        '
        Me.menu_Add.BeginGroup = True
        Me.menu_Add.Icon = CType(resources.GetObject("menu_Add.Icon"), System.Drawing.Icon)
        Me.menu_Add.Name = "menu_Add"
        Me.menu_Add.Text = "Add"
        '
        'menu_Edit
        '
        Me.menu_Edit.Icon = CType(resources.GetObject("menu_Edit.Icon"), System.Drawing.Icon)
        Me.menu_Edit.Name = "menu_Edit"
        Me.menu_Edit.Text = "Edit"
        '
        'menu_Delete
        '
        Me.menu_Delete.Icon = CType(resources.GetObject("menu_Delete.Icon"), System.Drawing.Icon)
        Me.menu_Delete.Name = "menu_Delete"
        Me.menu_Delete.Text = "Delete"
        '
        'menu_Favourites
        '
        Me.menu_Favourites.BeginGroup = True
        Me.menu_Favourites.Icon = CType(resources.GetObject("menu_Favourites.Icon"), System.Drawing.Icon)
        Me.menu_Favourites.Name = "menu_Favourites"
        Me.menu_Favourites.Text = "Favourites"
        '
        'TabControl_Analysis
        '
        Me.TabControl_Analysis.CanReorderTabs = False
        Me.TabControl_Analysis.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Analysis.Controls.Add(Me.TabControlPanel3)
        Me.TabControl_Analysis.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Analysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Analysis.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Analysis.Name = "TabControl_Analysis"
        Me.TabControl_Analysis.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Analysis.SelectedTabIndex = 0
        Me.TabControl_Analysis.Size = New System.Drawing.Size(695, 98)
        Me.TabControl_Analysis.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Analysis.TabIndex = 28
        Me.TabControl_Analysis.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Analysis.Tabs.Add(Me.tab_Nutrient)
        Me.TabControl_Analysis.Tabs.Add(Me.tab_Analysis)
        Me.TabControl_Analysis.Tabs.Add(Me.tab_Ingredients)
        Me.TabControl_Analysis.Text = "TabControl1"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.grid_Nutrient)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(695, 73)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tab_Nutrient
        '
        'grid_Nutrient
        '
        Me.grid_Nutrient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_Nutrient.GroupByCaption = "Drag a column header here to group by that column"
        Me.grid_Nutrient.Images.Add(CType(resources.GetObject("grid_Nutrient.Images"), System.Drawing.Image))
        Me.grid_Nutrient.Location = New System.Drawing.Point(1, 1)
        Me.grid_Nutrient.Name = "grid_Nutrient"
        Me.grid_Nutrient.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grid_Nutrient.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grid_Nutrient.PreviewInfo.ZoomFactor = 75.0R
        Me.grid_Nutrient.PrintInfo.PageSettings = CType(resources.GetObject("grid_Nutrient.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grid_Nutrient.Size = New System.Drawing.Size(693, 71)
        Me.grid_Nutrient.TabIndex = 1
        Me.grid_Nutrient.Text = "C1TrueDBGrid1"
        Me.grid_Nutrient.PropBag = resources.GetString("grid_Nutrient.PropBag")
        '
        'tab_Nutrient
        '
        Me.tab_Nutrient.AttachedControl = Me.TabControlPanel1
        Me.tab_Nutrient.Name = "tab_Nutrient"
        Me.tab_Nutrient.Text = "Nutrient"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.grid_Ingredients)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(695, 73)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.tab_Ingredients
        '
        'grid_Ingredients
        '
        Me.grid_Ingredients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_Ingredients.GroupByCaption = "Drag a column header here to group by that column"
        Me.grid_Ingredients.Images.Add(CType(resources.GetObject("grid_Ingredients.Images"), System.Drawing.Image))
        Me.grid_Ingredients.Location = New System.Drawing.Point(1, 1)
        Me.grid_Ingredients.Name = "grid_Ingredients"
        Me.grid_Ingredients.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grid_Ingredients.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grid_Ingredients.PreviewInfo.ZoomFactor = 75.0R
        Me.grid_Ingredients.PrintInfo.PageSettings = CType(resources.GetObject("grid_Ingredients.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grid_Ingredients.Size = New System.Drawing.Size(693, 71)
        Me.grid_Ingredients.TabIndex = 1
        Me.grid_Ingredients.Text = "C1TrueDBGrid1"
        Me.grid_Ingredients.PropBag = resources.GetString("grid_Ingredients.PropBag")
        '
        'tab_Ingredients
        '
        Me.tab_Ingredients.AttachedControl = Me.TabControlPanel3
        Me.tab_Ingredients.Name = "tab_Ingredients"
        Me.tab_Ingredients.Text = "Ingredients"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.grid_Analysis)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(695, 73)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.tab_Analysis
        '
        'grid_Analysis
        '
        Me.grid_Analysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_Analysis.GroupByCaption = "Drag a column header here to group by that column"
        Me.grid_Analysis.Images.Add(CType(resources.GetObject("grid_Analysis.Images"), System.Drawing.Image))
        Me.grid_Analysis.Location = New System.Drawing.Point(1, 1)
        Me.grid_Analysis.Name = "grid_Analysis"
        Me.grid_Analysis.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grid_Analysis.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grid_Analysis.PreviewInfo.ZoomFactor = 75.0R
        Me.grid_Analysis.PrintInfo.PageSettings = CType(resources.GetObject("grid_Analysis.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grid_Analysis.Size = New System.Drawing.Size(693, 71)
        Me.grid_Analysis.TabIndex = 1
        Me.grid_Analysis.Text = "C1TrueDBGrid1"
        Me.grid_Analysis.PropBag = resources.GetString("grid_Analysis.PropBag")
        '
        'tab_Analysis
        '
        Me.tab_Analysis.AttachedControl = Me.TabControlPanel2
        Me.tab_Analysis.Name = "tab_Analysis"
        Me.tab_Analysis.Text = "Analysis"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(4, 36)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.list_Fertilizer)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl_Analysis)
        Me.SplitContainer1.Size = New System.Drawing.Size(695, 323)
        Me.SplitContainer1.SplitterDistance = 221
        Me.SplitContainer1.TabIndex = 29
        '
        'frmListFertilizer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.button_Cancel
        Me.ClientSize = New System.Drawing.Size(791, 487)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ContextMenuBar1)
        Me.Controls.Add(Me.pnlComments)
        Me.Controls.Add(Me.button_Favourites)
        Me.Controls.Add(Me.gbxBlendSelection)
        Me.Controls.Add(Me.button_Details)
        Me.Controls.Add(Me.button_Cancel)
        Me.Controls.Add(Me.button_OK)
        Me.Controls.Add(Me.lblApplicationType)
        Me.Controls.Add(Me.combo_ApplicationType)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListFertilizer"
        Me.ShowInTaskbar = False
        Me.Text = "Fertilizer Selection"
        Me.gbxBlendSelection.ResumeLayout(False)
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlComments.ResumeLayout(False)
        Me.pnlComments.PerformLayout()
        CType(Me.grid_Rates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Analysis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Analysis.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        CType(Me.grid_Nutrient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel3.ResumeLayout(False)
        CType(Me.grid_Ingredients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel2.ResumeLayout(False)
        CType(Me.grid_Analysis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents list_Fertilizer As System.Windows.Forms.ListView
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents button_OK As System.Windows.Forms.Button
    Friend WithEvents button_Details As System.Windows.Forms.Button
    Friend WithEvents gbxBlendSelection As System.Windows.Forms.GroupBox
    Friend WithEvents option_All As System.Windows.Forms.RadioButton
    Friend WithEvents option_Favourites As System.Windows.Forms.RadioButton
    Friend WithEvents option_Other As System.Windows.Forms.RadioButton
    Friend WithEvents combo_ApplicationType As System.Windows.Forms.ComboBox
    Friend WithEvents lblApplicationType As System.Windows.Forms.Label
    Friend WithEvents button_TimingComment As System.Windows.Forms.Button
    Friend WithEvents text_TimingComment As System.Windows.Forms.TextBox
    Friend WithEvents combo_TimingComment As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimingComment As System.Windows.Forms.Label
    Friend WithEvents button_ApplicationComment As System.Windows.Forms.Button
    Friend WithEvents text_ApplicationComment As System.Windows.Forms.TextBox
    Friend WithEvents combo_ApplicationComment As System.Windows.Forms.ComboBox
    Friend WithEvents lblApplicationComment As System.Windows.Forms.Label
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents button_Favourites As System.Windows.Forms.Button
    Friend WithEvents pnlComments As System.Windows.Forms.Panel
    Friend WithEvents chkUseLastComment As System.Windows.Forms.CheckBox
    Friend WithEvents grid_Rates As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents contextMenu_Action As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Select As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Favourites As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Details As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Add As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Edit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControl_Analysis As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents grid_Nutrient As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents tab_Nutrient As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents grid_Analysis As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents tab_Analysis As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents grid_Ingredients As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents tab_Ingredients As DevComponents.DotNetBar.TabItem
    Friend WithEvents menu_Delete As DevComponents.DotNetBar.ButtonItem
End Class
