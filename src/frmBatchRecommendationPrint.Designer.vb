<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchRecommendationPrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatchRecommendationPrint))
        Me.barReports = New DevComponents.DotNetBar.Bar
        Me.button_Print = New DevComponents.DotNetBar.ButtonItem
        Me.button_ExportCombined = New DevComponents.DotNetBar.ButtonItem
        Me.button_ExportIndividual = New DevComponents.DotNetBar.ButtonItem
        Me.button_Options = New DevComponents.DotNetBar.ButtonItem
        Me.button_Default = New DevComponents.DotNetBar.ButtonItem
        Me.button_UserDefault = New DevComponents.DotNetBar.ButtonItem
        Me.button_SaveUserDefault = New DevComponents.DotNetBar.ButtonItem
        Me.label_ReportType = New DevComponents.DotNetBar.LabelItem
        Me.combo_ReportType = New DevComponents.DotNetBar.ComboBoxItem
        Me.button_CancelPrint = New DevComponents.DotNetBar.ButtonItem
        Me.pnlSelection = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlItems = New System.Windows.Forms.Panel
        Me.lst_selector = New System.Windows.Forms.ListView
        Me.button_Add = New System.Windows.Forms.Button
        Me.lblSeason = New System.Windows.Forms.Label
        Me.cboSeason = New System.Windows.Forms.ComboBox
        Me.cboYear = New System.Windows.Forms.ComboBox
        Me.lblYear = New System.Windows.Forms.Label
        Me.splitterLeftRight = New System.Windows.Forms.Splitter
        Me.tree_Filter = New DevComponents.AdvTree.AdvTree
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.splitterTopBottom = New System.Windows.Forms.Splitter
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.button_Down = New DevComponents.DotNetBar.ButtonX
        Me.button_Up = New DevComponents.DotNetBar.ButtonX
        Me.lst_selectedItems = New System.Windows.Forms.ListView
        Me.button_Remove = New System.Windows.Forms.Button
        Me.lblPrintStatus = New System.Windows.Forms.Label
        Me.progressBarPrint = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.contextMenus = New DevComponents.DotNetBar.ContextMenuBar
        Me.contextMenu_ActionAddItem = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Add = New DevComponents.DotNetBar.ButtonItem
        Me.menu_AddAll = New DevComponents.DotNetBar.ButtonItem
        Me.menu_SelectAll = New DevComponents.DotNetBar.ButtonItem
        Me.ConextMenu_ActionRemoveItem = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Remove = New DevComponents.DotNetBar.ButtonItem
        Me.menu_RemoveAll = New DevComponents.DotNetBar.ButtonItem
        Me.Tab_Report = New DevComponents.DotNetBar.TabControl
        Me.TabPanel_RecommendationSelection = New DevComponents.DotNetBar.TabControlPanel
        Me.TabItem_RecommendationSelection = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabPanel_ReportParameters = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel_ReportParameters = New System.Windows.Forms.Panel
        Me.ctlReportParameters = New SoilMate.ctlReportParameters
        Me.TabItem_ReportParameters = New DevComponents.DotNetBar.TabItem(Me.components)
        CType(Me.barReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSelection.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlItems.SuspendLayout()
        CType(Me.tree_Filter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.contextMenus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tab_Report, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Report.SuspendLayout()
        Me.TabPanel_RecommendationSelection.SuspendLayout()
        Me.TabPanel_ReportParameters.SuspendLayout()
        Me.Panel_ReportParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'barReports
        '
        Me.barReports.AccessibleDescription = "DotNetBar Bar (barReports)"
        Me.barReports.AccessibleName = "DotNetBar Bar"
        Me.barReports.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.barReports.Dock = System.Windows.Forms.DockStyle.Top
        Me.barReports.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Print, Me.button_ExportCombined, Me.button_ExportIndividual, Me.button_Options, Me.button_Default, Me.button_UserDefault, Me.label_ReportType, Me.combo_ReportType, Me.button_CancelPrint})
        Me.barReports.Location = New System.Drawing.Point(0, 0)
        Me.barReports.Name = "barReports"
        Me.barReports.Size = New System.Drawing.Size(1163, 29)
        Me.barReports.Stretch = True
        Me.barReports.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.barReports.TabIndex = 26
        Me.barReports.TabNavigation = True
        Me.barReports.TabStop = False
        '
        'button_Print
        '
        Me.button_Print.BeginGroup = True
        Me.button_Print.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Print.Icon = CType(resources.GetObject("button_Print.Icon"), System.Drawing.Icon)
        Me.button_Print.ImagePaddingHorizontal = 8
        Me.button_Print.Name = "button_Print"
        Me.button_Print.Text = "Print"
        Me.button_Print.Tooltip = "Print recommendation report"
        '
        'button_ExportCombined
        '
        Me.button_ExportCombined.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_ExportCombined.Icon = CType(resources.GetObject("button_ExportCombined.Icon"), System.Drawing.Icon)
        Me.button_ExportCombined.ImagePaddingHorizontal = 8
        Me.button_ExportCombined.Name = "button_ExportCombined"
        Me.button_ExportCombined.Text = "Combined Export"
        Me.button_ExportCombined.Tooltip = "Export to reports  as combined PDF's"
        '
        'button_ExportIndividual
        '
        Me.button_ExportIndividual.BeginGroup = True
        Me.button_ExportIndividual.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_ExportIndividual.Image = CType(resources.GetObject("button_ExportIndividual.Image"), System.Drawing.Image)
        Me.button_ExportIndividual.ImagePaddingHorizontal = 8
        Me.button_ExportIndividual.Name = "button_ExportIndividual"
        Me.button_ExportIndividual.Text = "Individual Export"
        Me.button_ExportIndividual.Tooltip = "Export to reports  as Individual PDF's"
        '
        'button_Options
        '
        Me.button_Options.BeginGroup = True
        Me.button_Options.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Options.Icon = CType(resources.GetObject("button_Options.Icon"), System.Drawing.Icon)
        Me.button_Options.ImagePaddingHorizontal = 8
        Me.button_Options.Name = "button_Options"
        Me.button_Options.Text = "Options"
        Me.button_Options.Tooltip = "Printer Options"
        '
        'button_Default
        '
        Me.button_Default.BeginGroup = True
        Me.button_Default.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Default.Icon = CType(resources.GetObject("button_Default.Icon"), System.Drawing.Icon)
        Me.button_Default.Image = CType(resources.GetObject("button_Default.Image"), System.Drawing.Image)
        Me.button_Default.ImagePaddingHorizontal = 8
        Me.button_Default.Name = "button_Default"
        Me.button_Default.Text = "Default"
        '
        'button_UserDefault
        '
        Me.button_UserDefault.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_UserDefault.Image = CType(resources.GetObject("button_UserDefault.Image"), System.Drawing.Image)
        Me.button_UserDefault.ImagePaddingHorizontal = 8
        Me.button_UserDefault.Name = "button_UserDefault"
        Me.button_UserDefault.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_SaveUserDefault})
        Me.button_UserDefault.Text = "User Default"
        '
        'button_SaveUserDefault
        '
        Me.button_SaveUserDefault.Icon = CType(resources.GetObject("button_SaveUserDefault.Icon"), System.Drawing.Icon)
        Me.button_SaveUserDefault.ImagePaddingHorizontal = 8
        Me.button_SaveUserDefault.Name = "button_SaveUserDefault"
        Me.button_SaveUserDefault.Text = "Save User Default"
        '
        'label_ReportType
        '
        Me.label_ReportType.BeginGroup = True
        Me.label_ReportType.Name = "label_ReportType"
        Me.label_ReportType.Text = "Report Type"
        '
        'combo_ReportType
        '
        Me.combo_ReportType.ComboWidth = 150
        Me.combo_ReportType.DropDownHeight = 106
        Me.combo_ReportType.DropDownWidth = 150
        Me.combo_ReportType.ItemHeight = 17
        Me.combo_ReportType.Name = "combo_ReportType"
        '
        'button_CancelPrint
        '
        Me.button_CancelPrint.BeginGroup = True
        Me.button_CancelPrint.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_CancelPrint.Icon = CType(resources.GetObject("button_CancelPrint.Icon"), System.Drawing.Icon)
        Me.button_CancelPrint.ImagePaddingHorizontal = 8
        Me.button_CancelPrint.Name = "button_CancelPrint"
        Me.button_CancelPrint.Text = "Cancel Print"
        '
        'pnlSelection
        '
        Me.pnlSelection.Controls.Add(Me.pnlTop)
        Me.pnlSelection.Controls.Add(Me.splitterTopBottom)
        Me.pnlSelection.Controls.Add(Me.pnlBottom)
        Me.pnlSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSelection.Location = New System.Drawing.Point(1, 1)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Size = New System.Drawing.Size(1161, 614)
        Me.pnlSelection.TabIndex = 16
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.pnlItems)
        Me.pnlTop.Controls.Add(Me.splitterLeftRight)
        Me.pnlTop.Controls.Add(Me.tree_Filter)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1161, 452)
        Me.pnlTop.TabIndex = 6
        '
        'pnlItems
        '
        Me.pnlItems.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlItems.Controls.Add(Me.lst_selector)
        Me.pnlItems.Controls.Add(Me.button_Add)
        Me.pnlItems.Controls.Add(Me.lblSeason)
        Me.pnlItems.Controls.Add(Me.cboSeason)
        Me.pnlItems.Controls.Add(Me.cboYear)
        Me.pnlItems.Controls.Add(Me.lblYear)
        Me.pnlItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlItems.Location = New System.Drawing.Point(246, 0)
        Me.pnlItems.Name = "pnlItems"
        Me.pnlItems.Size = New System.Drawing.Size(915, 452)
        Me.pnlItems.TabIndex = 10
        '
        'lst_selector
        '
        Me.lst_selector.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.contextMenus.SetContextMenuEx(Me.lst_selector, Me.contextMenu_ActionAddItem)
        Me.lst_selector.FullRowSelect = True
        Me.lst_selector.HideSelection = False
        Me.lst_selector.Location = New System.Drawing.Point(0, 0)
        Me.lst_selector.Name = "lst_selector"
        Me.lst_selector.Size = New System.Drawing.Size(914, 413)
        Me.lst_selector.TabIndex = 0
        Me.lst_selector.UseCompatibleStateImageBehavior = False
        Me.lst_selector.View = System.Windows.Forms.View.Details
        '
        'button_Add
        '
        Me.button_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Add.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Add.Location = New System.Drawing.Point(825, 419)
        Me.button_Add.Name = "button_Add"
        Me.button_Add.Size = New System.Drawing.Size(72, 23)
        Me.button_Add.TabIndex = 5
        Me.button_Add.Text = "Add"
        '
        'lblSeason
        '
        Me.lblSeason.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSeason.AutoSize = True
        Me.lblSeason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSeason.Location = New System.Drawing.Point(190, 426)
        Me.lblSeason.Name = "lblSeason"
        Me.lblSeason.Size = New System.Drawing.Size(43, 13)
        Me.lblSeason.TabIndex = 3
        Me.lblSeason.Text = "Season"
        Me.lblSeason.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSeason
        '
        Me.cboSeason.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeason.Location = New System.Drawing.Point(234, 421)
        Me.cboSeason.Name = "cboSeason"
        Me.cboSeason.Size = New System.Drawing.Size(144, 21)
        Me.cboSeason.TabIndex = 4
        '
        'cboYear
        '
        Me.cboYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Location = New System.Drawing.Point(80, 421)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(104, 21)
        Me.cboYear.TabIndex = 2
        '
        'lblYear
        '
        Me.lblYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblYear.AutoSize = True
        Me.lblYear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblYear.Location = New System.Drawing.Point(4, 426)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(71, 13)
        Me.lblYear.TabIndex = 1
        Me.lblYear.Text = "Limit to:  Year"
        Me.lblYear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'splitterLeftRight
        '
        Me.splitterLeftRight.Location = New System.Drawing.Point(243, 0)
        Me.splitterLeftRight.Name = "splitterLeftRight"
        Me.splitterLeftRight.Size = New System.Drawing.Size(3, 452)
        Me.splitterLeftRight.TabIndex = 9
        Me.splitterLeftRight.TabStop = False
        '
        'tree_Filter
        '
        Me.tree_Filter.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.tree_Filter.AllowDrop = True
        Me.tree_Filter.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.tree_Filter.BackgroundStyle.Class = "TreeBorderKey"
        Me.tree_Filter.Dock = System.Windows.Forms.DockStyle.Left
        Me.tree_Filter.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.tree_Filter.ExpandWidth = 14
        Me.tree_Filter.HotTracking = True
        Me.tree_Filter.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.tree_Filter.Location = New System.Drawing.Point(0, 0)
        Me.tree_Filter.Name = "tree_Filter"
        Me.tree_Filter.NodeStyle = Me.ElementStyle1
        Me.tree_Filter.PathSeparator = ";"
        Me.tree_Filter.Size = New System.Drawing.Size(243, 452)
        Me.tree_Filter.Styles.Add(Me.ElementStyle1)
        Me.tree_Filter.TabIndex = 12
        Me.tree_Filter.Text = "AdvTree1"
        '
        'ElementStyle1
        '
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'splitterTopBottom
        '
        Me.splitterTopBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splitterTopBottom.Location = New System.Drawing.Point(0, 452)
        Me.splitterTopBottom.Name = "splitterTopBottom"
        Me.splitterTopBottom.Size = New System.Drawing.Size(1161, 3)
        Me.splitterTopBottom.TabIndex = 0
        Me.splitterTopBottom.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlBottom.Controls.Add(Me.lst_selectedItems)
        Me.pnlBottom.Controls.Add(Me.button_Remove)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 455)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1161, 159)
        Me.pnlBottom.TabIndex = 7
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.button_Down, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.button_Up, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1112, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(42, 128)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'button_Down
        '
        Me.button_Down.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_Down.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.button_Down.AutoSize = True
        Me.button_Down.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_Down.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.button_Down.Image = CType(resources.GetObject("button_Down.Image"), System.Drawing.Image)
        Me.button_Down.Location = New System.Drawing.Point(8, 67)
        Me.button_Down.Name = "button_Down"
        Me.button_Down.Size = New System.Drawing.Size(25, 22)
        Me.button_Down.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.button_Down.TabIndex = 6
        '
        'button_Up
        '
        Me.button_Up.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.button_Up.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.button_Up.AutoSize = True
        Me.button_Up.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button_Up.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.button_Up.Image = CType(resources.GetObject("button_Up.Image"), System.Drawing.Image)
        Me.button_Up.Location = New System.Drawing.Point(8, 39)
        Me.button_Up.Name = "button_Up"
        Me.button_Up.Size = New System.Drawing.Size(25, 22)
        Me.button_Up.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.button_Up.TabIndex = 5
        '
        'lst_selectedItems
        '
        Me.lst_selectedItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.contextMenus.SetContextMenuEx(Me.lst_selectedItems, Me.ConextMenu_ActionRemoveItem)
        Me.lst_selectedItems.FullRowSelect = True
        Me.lst_selectedItems.HideSelection = False
        Me.lst_selectedItems.Location = New System.Drawing.Point(0, 1)
        Me.lst_selectedItems.Name = "lst_selectedItems"
        Me.lst_selectedItems.Size = New System.Drawing.Size(1111, 128)
        Me.lst_selectedItems.TabIndex = 0
        Me.lst_selectedItems.UseCompatibleStateImageBehavior = False
        Me.lst_selectedItems.View = System.Windows.Forms.View.Details
        '
        'button_Remove
        '
        Me.button_Remove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_Remove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_Remove.Location = New System.Drawing.Point(1039, 130)
        Me.button_Remove.Name = "button_Remove"
        Me.button_Remove.Size = New System.Drawing.Size(72, 23)
        Me.button_Remove.TabIndex = 1
        Me.button_Remove.Text = "Remove"
        '
        'lblPrintStatus
        '
        Me.lblPrintStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPrintStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrintStatus.Location = New System.Drawing.Point(0, 672)
        Me.lblPrintStatus.Name = "lblPrintStatus"
        Me.lblPrintStatus.Size = New System.Drawing.Size(584, 17)
        Me.lblPrintStatus.TabIndex = 1
        Me.lblPrintStatus.Text = "Printing Status"
        '
        'progressBarPrint
        '
        Me.progressBarPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progressBarPrint.Location = New System.Drawing.Point(584, 672)
        Me.progressBarPrint.Name = "progressBarPrint"
        Me.progressBarPrint.Size = New System.Drawing.Size(547, 12)
        Me.progressBarPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.progressBarPrint.TabIndex = 2
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Image = CType(resources.GetObject("ButtonItem1.Image"), System.Drawing.Image)
        Me.ButtonItem1.ImagePaddingHorizontal = 8
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Tooltip = "Move report up"
        '
        'contextMenus
        '
        Me.contextMenus.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_ActionAddItem, Me.ConextMenu_ActionRemoveItem})
        Me.contextMenus.Location = New System.Drawing.Point(801, 0)
        Me.contextMenus.Name = "contextMenus"
        Me.contextMenus.Size = New System.Drawing.Size(248, 25)
        Me.contextMenus.Stretch = True
        Me.contextMenus.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.contextMenus.TabIndex = 27
        Me.contextMenus.TabStop = False
        '
        'contextMenu_ActionAddItem
        '
        Me.contextMenu_ActionAddItem.AutoExpandOnClick = True
        Me.contextMenu_ActionAddItem.GlobalName = "contextMenu_Action"
        Me.contextMenu_ActionAddItem.ImagePaddingHorizontal = 8
        Me.contextMenu_ActionAddItem.Name = "contextMenu_ActionAddItem"
        Me.contextMenu_ActionAddItem.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menu_Add, Me.menu_AddAll, Me.menu_SelectAll})
        Me.contextMenu_ActionAddItem.Text = "ActionAddItem"
        Me.contextMenu_ActionAddItem.Visible = False
        '
        'menu_Add
        '
        Me.menu_Add.Icon = CType(resources.GetObject("menu_Add.Icon"), System.Drawing.Icon)
        Me.menu_Add.ImagePaddingHorizontal = 8
        Me.menu_Add.Name = "menu_Add"
        Me.menu_Add.Text = "Add"
        '
        'menu_AddAll
        '
        Me.menu_AddAll.Icon = CType(resources.GetObject("menu_AddAll.Icon"), System.Drawing.Icon)
        Me.menu_AddAll.ImagePaddingHorizontal = 8
        Me.menu_AddAll.Name = "menu_AddAll"
        Me.menu_AddAll.Text = "Add All"
        '
        'menu_SelectAll
        '
        Me.menu_SelectAll.Icon = CType(resources.GetObject("menu_SelectAll.Icon"), System.Drawing.Icon)
        Me.menu_SelectAll.ImagePaddingHorizontal = 8
        Me.menu_SelectAll.Name = "menu_SelectAll"
        Me.menu_SelectAll.Text = "Select All"
        '
        'ConextMenu_ActionRemoveItem
        '
        Me.ConextMenu_ActionRemoveItem.AutoExpandOnClick = True
        Me.ConextMenu_ActionRemoveItem.ImagePaddingHorizontal = 8
        Me.ConextMenu_ActionRemoveItem.Name = "ConextMenu_ActionRemoveItem"
        Me.ConextMenu_ActionRemoveItem.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menu_Remove, Me.menu_RemoveAll})
        Me.ConextMenu_ActionRemoveItem.Text = "ActionRemoveItem"
        '
        'menu_Remove
        '
        Me.menu_Remove.Icon = CType(resources.GetObject("menu_Remove.Icon"), System.Drawing.Icon)
        Me.menu_Remove.ImagePaddingHorizontal = 8
        Me.menu_Remove.Name = "menu_Remove"
        Me.menu_Remove.Text = "Remove"
        '
        'menu_RemoveAll
        '
        Me.menu_RemoveAll.Icon = CType(resources.GetObject("menu_RemoveAll.Icon"), System.Drawing.Icon)
        Me.menu_RemoveAll.ImagePaddingHorizontal = 8
        Me.menu_RemoveAll.Name = "menu_RemoveAll"
        Me.menu_RemoveAll.Text = "Remove All"
        '
        'Tab_Report
        '
        Me.Tab_Report.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Report.CanReorderTabs = False
        Me.Tab_Report.Controls.Add(Me.TabPanel_RecommendationSelection)
        Me.Tab_Report.Controls.Add(Me.TabPanel_ReportParameters)
        Me.Tab_Report.Location = New System.Drawing.Point(0, 29)
        Me.Tab_Report.Name = "Tab_Report"
        Me.Tab_Report.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Tab_Report.SelectedTabIndex = 1
        Me.Tab_Report.Size = New System.Drawing.Size(1163, 641)
        Me.Tab_Report.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.Tab_Report.TabIndex = 28
        Me.Tab_Report.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.Tab_Report.Tabs.Add(Me.TabItem_RecommendationSelection)
        Me.Tab_Report.Tabs.Add(Me.TabItem_ReportParameters)
        Me.Tab_Report.Text = "TabControl1"
        '
        'TabPanel_RecommendationSelection
        '
        Me.TabPanel_RecommendationSelection.Controls.Add(Me.pnlSelection)
        Me.TabPanel_RecommendationSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_RecommendationSelection.Location = New System.Drawing.Point(0, 25)
        Me.TabPanel_RecommendationSelection.Name = "TabPanel_RecommendationSelection"
        Me.TabPanel_RecommendationSelection.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPanel_RecommendationSelection.Size = New System.Drawing.Size(1163, 616)
        '
        '
        '
        Me.TabPanel_RecommendationSelection.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabPanel_RecommendationSelection.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabPanel_RecommendationSelection.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabPanel_RecommendationSelection.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPanel_RecommendationSelection.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabPanel_RecommendationSelection.Style.GradientAngle = 90
        Me.TabPanel_RecommendationSelection.TabIndex = 1
        Me.TabPanel_RecommendationSelection.TabItem = Me.TabItem_RecommendationSelection
        '
        'TabItem_RecommendationSelection
        '
        Me.TabItem_RecommendationSelection.AttachedControl = Me.TabPanel_RecommendationSelection
        Me.TabItem_RecommendationSelection.Name = "TabItem_RecommendationSelection"
        Me.TabItem_RecommendationSelection.Text = "Recommendation Selection"
        '
        'TabPanel_ReportParameters
        '
        Me.TabPanel_ReportParameters.Controls.Add(Me.Panel_ReportParameters)
        Me.TabPanel_ReportParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_ReportParameters.Location = New System.Drawing.Point(0, 25)
        Me.TabPanel_ReportParameters.Name = "TabPanel_ReportParameters"
        Me.TabPanel_ReportParameters.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPanel_ReportParameters.Size = New System.Drawing.Size(1163, 616)
        '
        '
        '
        Me.TabPanel_ReportParameters.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabPanel_ReportParameters.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabPanel_ReportParameters.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabPanel_ReportParameters.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPanel_ReportParameters.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabPanel_ReportParameters.Style.GradientAngle = 90
        Me.TabPanel_ReportParameters.TabIndex = 2
        Me.TabPanel_ReportParameters.TabItem = Me.TabItem_ReportParameters
        '
        'Panel_ReportParameters
        '
        Me.Panel_ReportParameters.Controls.Add(Me.ctlReportParameters)
        Me.Panel_ReportParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_ReportParameters.Location = New System.Drawing.Point(1, 1)
        Me.Panel_ReportParameters.Name = "Panel_ReportParameters"
        Me.Panel_ReportParameters.Size = New System.Drawing.Size(1161, 614)
        Me.Panel_ReportParameters.TabIndex = 3
        '
        'ctlReportParameters
        '
        Me.ctlReportParameters.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.ctlReportParameters.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ctlReportParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlReportParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.ctlReportParameters.DropMode = C1.Win.C1FlexGrid.DropModeEnum.None
        Me.ctlReportParameters.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.ctlReportParameters.ExtendLastCol = False
        Me.ctlReportParameters.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ctlReportParameters.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.ctlReportParameters.Location = New System.Drawing.Point(7, 8)
        Me.ctlReportParameters.Name = "ctlReportParameters"
        Me.ctlReportParameters.ReportTypes = Recommendation.ReportTypes.Full
        Me.ctlReportParameters.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
        Me.ctlReportParameters.Size = New System.Drawing.Size(1147, 328)
        Me.ctlReportParameters.TabIndex = 1
        '
        'TabItem_ReportParameters
        '
        Me.TabItem_ReportParameters.AttachedControl = Me.TabPanel_ReportParameters
        Me.TabItem_ReportParameters.Name = "TabItem_ReportParameters"
        Me.TabItem_ReportParameters.Text = "Report Parameters"
        '
        'frmBatchRecommendationPrint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1163, 686)
        Me.Controls.Add(Me.Tab_Report)
        Me.Controls.Add(Me.contextMenus)
        Me.Controls.Add(Me.barReports)
        Me.Controls.Add(Me.progressBarPrint)
        Me.Controls.Add(Me.lblPrintStatus)
        Me.Name = "frmBatchRecommendationPrint"
        Me.ShowInTaskbar = False
        Me.Text = "Batch Recommendation Print"
        CType(Me.barReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSelection.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlItems.ResumeLayout(False)
        Me.pnlItems.PerformLayout()
        CType(Me.tree_Filter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.contextMenus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tab_Report, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Report.ResumeLayout(False)
        Me.TabPanel_RecommendationSelection.ResumeLayout(False)
        Me.TabPanel_ReportParameters.ResumeLayout(False)
        Me.Panel_ReportParameters.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents barReports As DevComponents.DotNetBar.Bar
    Friend WithEvents button_Default As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeason As System.Windows.Forms.Label
    Friend WithEvents cboSeason As System.Windows.Forms.ComboBox
    Friend WithEvents button_Remove As System.Windows.Forms.Button
    Friend WithEvents button_Add As System.Windows.Forms.Button
    Friend WithEvents lst_selector As System.Windows.Forms.ListView
    Friend WithEvents lst_selectedItems As System.Windows.Forms.ListView
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents pnlSelection As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlItems As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents splitterLeftRight As System.Windows.Forms.Splitter
    Friend WithEvents splitterTopBottom As System.Windows.Forms.Splitter
    Friend WithEvents progressBarPrint As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lblPrintStatus As System.Windows.Forms.Label
    Friend WithEvents button_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Options As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_CancelPrint As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents contextMenu_ActionAddItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ConextMenu_ActionRemoveItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents contextMenus As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents menu_Add As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_AddAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_SelectAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_Remove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents menu_RemoveAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_ExportIndividual As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_ExportCombined As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents combo_ReportType As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents label_ReportType As DevComponents.DotNetBar.LabelItem
    Friend WithEvents TabItem_RecommendationSelection As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabPanel_RecommendationSelection As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_ReportParameters As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabPanel_ReportParameters As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel_ReportParameters As System.Windows.Forms.Panel
    Friend WithEvents ctlReportParameters As ctlReportParameters
    Friend WithEvents tree_Filter As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents button_Up As DevComponents.DotNetBar.ButtonX
    Friend WithEvents button_Down As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents button_UserDefault As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_SaveUserDefault As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Tab_Report As DevComponents.DotNetBar.TabControl
End Class
