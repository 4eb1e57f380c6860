<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalModelSMGeneric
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalModelSMGeneric))
        Me.group_Sample = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.text_ExchangeableHyrdrogen = New System.Windows.Forms.TextBox()
        Me.text_SodiumBaseSaturation = New System.Windows.Forms.TextBox()
        Me.label_Depth = New System.Windows.Forms.Label()
        Me.grdModel = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grid_LabResults = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.label_Comments = New System.Windows.Forms.Label()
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
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.grid_Recommendation = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabItem_Recommendation = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TabItem_Outputs = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TabItem_LabResults = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabItem_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.text_comments = New System.Windows.Forms.RichTextBox()
        Me.lblDepth1 = New System.Windows.Forms.Label()
        Me.TabItem_Comments = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.group_Sample.SuspendLayout()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_LabResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        CType(Me.grid_Recommendation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'group_Sample
        '
        Me.group_Sample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Sample.Controls.Add(Me.Label9)
        Me.group_Sample.Controls.Add(Me.text_ExchangeableHyrdrogen)
        Me.group_Sample.Controls.Add(Me.text_SodiumBaseSaturation)
        Me.group_Sample.Controls.Add(Me.label_Depth)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(11, 22)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(221, 77)
        Me.group_Sample.TabIndex = 1
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "Overrides - Desired Ranges"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(9, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(135, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Exchangeable Hydrogen %"
        '
        'text_ExchangeableHyrdrogen
        '
        Me.text_ExchangeableHyrdrogen.Location = New System.Drawing.Point(146, 41)
        Me.text_ExchangeableHyrdrogen.Name = "text_ExchangeableHyrdrogen"
        Me.text_ExchangeableHyrdrogen.Size = New System.Drawing.Size(60, 20)
        Me.text_ExchangeableHyrdrogen.TabIndex = 8
        '
        'text_SodiumBaseSaturation
        '
        Me.text_SodiumBaseSaturation.Location = New System.Drawing.Point(146, 18)
        Me.text_SodiumBaseSaturation.Name = "text_SodiumBaseSaturation"
        Me.text_SodiumBaseSaturation.Size = New System.Drawing.Size(60, 20)
        Me.text_SodiumBaseSaturation.TabIndex = 7
        '
        'label_Depth
        '
        Me.label_Depth.AutoSize = True
        Me.label_Depth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Depth.Location = New System.Drawing.Point(9, 22)
        Me.label_Depth.Name = "label_Depth"
        Me.label_Depth.Size = New System.Drawing.Size(131, 13)
        Me.label_Depth.TabIndex = 6
        Me.label_Depth.Text = "Sodium Base Saturation %"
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
        Me.grdModel.Size = New System.Drawing.Size(575, 398)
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
        Me.grid_LabResults.Size = New System.Drawing.Size(575, 398)
        Me.grid_LabResults.StyleInfo = resources.GetString("grid_LabResults.StyleInfo")
        Me.grid_LabResults.TabIndex = 5
        '
        'label_Comments
        '
        Me.label_Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_Comments.Location = New System.Drawing.Point(5, 8)
        Me.label_Comments.Name = "label_Comments"
        Me.label_Comments.Size = New System.Drawing.Size(557, 16)
        Me.label_Comments.TabIndex = 1
        Me.label_Comments.Text = "Comments "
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
        Me.ExplorerBar.Location = New System.Drawing.Point(577, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(144, 425)
        Me.ExplorerBar.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
        Me.ExplorerBar.TabIndex = 5
        Me.ExplorerBar.Text = "ExplorerBar1"
        Me.ExplorerBar.ThemeAware = True
        '
        'ebgActions
        '
        Me.ebgActions.BackStyle.BackColor = System.Drawing.Color.FromArgb(214, 223, 247)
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
        Me.ebgActions.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
        Me.ebgActions.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Close, Me.button_Calculate})
        Me.ebgActions.Text = "Actions"
        Me.ebgActions.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(199, 211, 247)
        Me.ebgActions.TitleHotStyle.Class = ""
        Me.ebgActions.TitleHotStyle.CornerDiameter = 3
        Me.ebgActions.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.ebgActions.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(199, 211, 247)
        Me.ebgActions.TitleStyle.Class = ""
        Me.ebgActions.TitleStyle.CornerDiameter = 3
        Me.ebgActions.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleStyle.TextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.ebgActions.WordWrapSubItems = False
        '
        'button_Close
        '
        Me.button_Close.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Close.ForeColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.button_Close.HotFontUnderline = True
        Me.button_Close.HotForeColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.button_Close.Icon = CType(resources.GetObject("button_Close.Icon"), System.Drawing.Icon)
        Me.button_Close.Name = "button_Close"
        Me.button_Close.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Close.Text = "Close"
        '
        'button_Calculate
        '
        Me.button_Calculate.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Calculate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Calculate.ForeColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.button_Calculate.HotFontUnderline = True
        Me.button_Calculate.HotForeColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.button_Calculate.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_Calculate.Icon = CType(resources.GetObject("button_Calculate.Icon"), System.Drawing.Icon)
        Me.button_Calculate.Name = "button_Calculate"
        Me.button_Calculate.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Calculate.Text = "Calculate"
        '
        'ebgPrinting
        '
        Me.ebgPrinting.BackStyle.BackColor = System.Drawing.Color.FromArgb(214, 223, 247)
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
        Me.ebgPrinting.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
        Me.ebgPrinting.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Preview, Me.button_Print, Me.button_Export, Me.button_Email})
        Me.ebgPrinting.Text = "Report Printing"
        Me.ebgPrinting.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgPrinting.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(199, 211, 247)
        Me.ebgPrinting.TitleHotStyle.Class = ""
        Me.ebgPrinting.TitleHotStyle.CornerDiameter = 3
        Me.ebgPrinting.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgPrinting.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.ebgPrinting.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgPrinting.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(199, 211, 247)
        Me.ebgPrinting.TitleStyle.Class = ""
        Me.ebgPrinting.TitleStyle.CornerDiameter = 3
        Me.ebgPrinting.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgPrinting.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgPrinting.TitleStyle.TextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.ebgPrinting.WordWrapSubItems = False
        '
        'button_Preview
        '
        Me.button_Preview.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Preview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Preview.ForeColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.button_Preview.HotFontUnderline = True
        Me.button_Preview.HotForeColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.button_Preview.Icon = CType(resources.GetObject("button_Preview.Icon"), System.Drawing.Icon)
        Me.button_Preview.Name = "button_Preview"
        Me.button_Preview.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Preview.Text = "Preview"
        Me.button_Preview.Visible = False
        '
        'button_Print
        '
        Me.button_Print.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Print.ForeColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.button_Print.HotFontUnderline = True
        Me.button_Print.HotForeColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.button_Print.Icon = CType(resources.GetObject("button_Print.Icon"), System.Drawing.Icon)
        Me.button_Print.Name = "button_Print"
        Me.button_Print.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Print.Text = "Print"
        Me.button_Print.Visible = False
        '
        'button_Export
        '
        Me.button_Export.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Export.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Export.ForeColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.button_Export.HotFontUnderline = True
        Me.button_Export.HotForeColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.button_Export.Icon = CType(resources.GetObject("button_Export.Icon"), System.Drawing.Icon)
        Me.button_Export.Name = "button_Export"
        Me.button_Export.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Export.Text = "Export"
        '
        'button_Email
        '
        Me.button_Email.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Email.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Email.ForeColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.button_Email.HotFontUnderline = True
        Me.button_Email.HotForeColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.button_Email.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_Email.Icon = CType(resources.GetObject("button_Email.Icon"), System.Drawing.Icon)
        Me.button_Email.Name = "button_Email"
        Me.button_Email.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Email.Text = "Email"
        '
        'TabControl_Main
        '
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel2)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel5)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel6)
        Me.TabControl_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 0
        Me.TabControl_Main.Size = New System.Drawing.Size(577, 425)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 6
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.TabItem_General)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Outputs)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_LabResults)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Recommendation)
        Me.TabControl_Main.Tabs.Add(Me.TabItem_Comments)
        Me.TabControl_Main.Text = "TabControl1"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.grid_Recommendation)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(577, 400)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 7
        Me.TabControlPanel2.TabItem = Me.TabItem_Recommendation
        '
        'grid_Recommendation
        '
        Me.grid_Recommendation.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_Recommendation.ColumnInfo = resources.GetString("grid_Recommendation.ColumnInfo")
        Me.grid_Recommendation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_Recommendation.Location = New System.Drawing.Point(1, 1)
        Me.grid_Recommendation.Name = "grid_Recommendation"
        Me.grid_Recommendation.Rows.DefaultSize = 17
        Me.grid_Recommendation.Size = New System.Drawing.Size(575, 398)
        Me.grid_Recommendation.StyleInfo = resources.GetString("grid_Recommendation.StyleInfo")
        Me.grid_Recommendation.TabIndex = 0
        '
        'TabItem_Recommendation
        '
        Me.TabItem_Recommendation.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Recommendation.Name = "TabItem_Recommendation"
        Me.TabItem_Recommendation.Text = "Recommendation"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.Panel4)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(577, 400)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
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
        Me.Panel4.Size = New System.Drawing.Size(575, 398)
        Me.Panel4.TabIndex = 10
        '
        'TabItem_Outputs
        '
        Me.TabItem_Outputs.AttachedControl = Me.TabControlPanel4
        Me.TabItem_Outputs.Name = "TabItem_Outputs"
        Me.TabItem_Outputs.Text = "Output summary"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.Panel5)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(577, 400)
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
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
        Me.Panel5.Size = New System.Drawing.Size(575, 398)
        Me.Panel5.TabIndex = 11
        '
        'TabItem_LabResults
        '
        Me.TabItem_LabResults.AttachedControl = Me.TabControlPanel5
        Me.TabItem_LabResults.Name = "TabItem_LabResults"
        Me.TabItem_LabResults.Text = "Lab Results"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.Panel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(577, 400)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem_General
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.group_Sample)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(575, 398)
        Me.Panel1.TabIndex = 7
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
        Me.TabControlPanel6.Size = New System.Drawing.Size(577, 400)
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = 90
        Me.TabControlPanel6.TabIndex = 6
        Me.TabControlPanel6.TabItem = Me.TabItem_Comments
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.text_comments)
        Me.Panel6.Controls.Add(Me.lblDepth1)
        Me.Panel6.Controls.Add(Me.label_Comments)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(575, 398)
        Me.Panel6.TabIndex = 12
        '
        'text_comments
        '
        Me.text_comments.Location = New System.Drawing.Point(7, 46)
        Me.text_comments.Name = "text_comments"
        Me.text_comments.Size = New System.Drawing.Size(555, 180)
        Me.text_comments.TabIndex = 9
        Me.text_comments.Text = ""
        '
        'lblDepth1
        '
        Me.lblDepth1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepth1.Location = New System.Drawing.Point(5, 29)
        Me.lblDepth1.Name = "lblDepth1"
        Me.lblDepth1.Size = New System.Drawing.Size(557, 16)
        Me.lblDepth1.TabIndex = 5
        Me.lblDepth1.Text = "lblDepth1"
        '
        'TabItem_Comments
        '
        Me.TabItem_Comments.AttachedControl = Me.TabControlPanel6
        Me.TabItem_Comments.Name = "TabItem_Comments"
        Me.TabItem_Comments.Text = "Comments"
        '
        'frmEvalModelSMGeneric
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(721, 425)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "frmEvalModelSMGeneric"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Model: Soil Generic"
        Me.group_Sample.ResumeLayout(False)
        Me.group_Sample.PerformLayout()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_LabResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        CType(Me.grid_Recommendation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControlPanel6.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents group_Sample As System.Windows.Forms.GroupBox
    Friend WithEvents text_ExchangeableHyrdrogen As System.Windows.Forms.TextBox
    Friend WithEvents text_SodiumBaseSaturation As System.Windows.Forms.TextBox
    Friend WithEvents label_Depth As System.Windows.Forms.Label
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdModel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_LabResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ExplorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents ebgActions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Close As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Calculate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ebgPrinting As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Preview As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Email As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents label_Comments As System.Windows.Forms.Label
    Friend WithEvents TabItem_General As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_LabResults As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem_Outputs As DevComponents.DotNetBar.TabItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDepth1 As System.Windows.Forms.Label
    Friend WithEvents text_comments As System.Windows.Forms.RichTextBox
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents grid_Recommendation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabItem_Recommendation As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem_Comments As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
End Class
