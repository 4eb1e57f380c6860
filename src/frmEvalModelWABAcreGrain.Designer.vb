<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalModelWABAcreGrain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalModelWABAcreGrain))
        Me.group_Sample = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtInterestPeriod = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtInterestRate = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtFutureK = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtFutureP = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtExpectedKPrice = New System.Windows.Forms.TextBox
        Me.txtExpectedPPrice = New System.Windows.Forms.TextBox
        Me.label_Depth = New System.Windows.Forms.Label
        Me.grdModel = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grid_LabResults = New C1.Win.C1FlexGrid.C1FlexGrid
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
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.txtTargetYieldHigh = New System.Windows.Forms.TextBox
        Me.txtTargetYieldLow = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtExpectedGrainPrice = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboCropType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTargetYield = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabItem_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TabItem_Outputs = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabItem_LabResults = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.group_Sample.SuspendLayout()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_LabResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Main.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'group_Sample
        '
        Me.group_Sample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Sample.Controls.Add(Me.Label8)
        Me.group_Sample.Controls.Add(Me.Label10)
        Me.group_Sample.Controls.Add(Me.txtInterestPeriod)
        Me.group_Sample.Controls.Add(Me.Label6)
        Me.group_Sample.Controls.Add(Me.Label7)
        Me.group_Sample.Controls.Add(Me.txtInterestRate)
        Me.group_Sample.Controls.Add(Me.Label15)
        Me.group_Sample.Controls.Add(Me.Label16)
        Me.group_Sample.Controls.Add(Me.txtFutureK)
        Me.group_Sample.Controls.Add(Me.Label13)
        Me.group_Sample.Controls.Add(Me.Label14)
        Me.group_Sample.Controls.Add(Me.txtFutureP)
        Me.group_Sample.Controls.Add(Me.Label12)
        Me.group_Sample.Controls.Add(Me.Label11)
        Me.group_Sample.Controls.Add(Me.Label9)
        Me.group_Sample.Controls.Add(Me.txtExpectedKPrice)
        Me.group_Sample.Controls.Add(Me.txtExpectedPPrice)
        Me.group_Sample.Controls.Add(Me.label_Depth)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(21, 185)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(432, 182)
        Me.group_Sample.TabIndex = 1
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "Fertiliser Price"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(288, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "months"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(11, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "Interest Period"
        '
        'txtInterestPeriod
        '
        Me.txtInterestPeriod.Location = New System.Drawing.Point(221, 44)
        Me.txtInterestPeriod.Name = "txtInterestPeriod"
        Me.txtInterestPeriod.Size = New System.Drawing.Size(60, 20)
        Me.txtInterestPeriod.TabIndex = 42
        Me.txtInterestPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(287, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "per annum"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(11, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "Interest Rate"
        '
        'txtInterestRate
        '
        Me.txtInterestRate.Location = New System.Drawing.Point(221, 21)
        Me.txtInterestRate.Name = "txtInterestRate"
        Me.txtInterestRate.Size = New System.Drawing.Size(60, 20)
        Me.txtInterestRate.TabIndex = 41
        Me.txtInterestRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(287, 139)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 13)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "%"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(10, 141)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(127, 13)
        Me.Label16.TabIndex = 49
        Me.Label16.Text = "Future (Residual) Value K"
        '
        'txtFutureK
        '
        Me.txtFutureK.Location = New System.Drawing.Point(221, 136)
        Me.txtFutureK.Name = "txtFutureK"
        Me.txtFutureK.Size = New System.Drawing.Size(60, 20)
        Me.txtFutureK.TabIndex = 48
        Me.txtFutureK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(287, 116)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(15, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "%"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(10, 118)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(127, 13)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "Future (Residual) Value P"
        '
        'txtFutureP
        '
        Me.txtFutureP.Location = New System.Drawing.Point(221, 113)
        Me.txtFutureP.Name = "txtFutureP"
        Me.txtFutureP.Size = New System.Drawing.Size(60, 20)
        Me.txtFutureP.TabIndex = 45
        Me.txtFutureP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(287, 93)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "$/kg nutrient"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(287, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "$/kg nutrient"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(10, 95)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Expected Potassium Price"
        '
        'txtExpectedKPrice
        '
        Me.txtExpectedKPrice.Location = New System.Drawing.Point(221, 90)
        Me.txtExpectedKPrice.Name = "txtExpectedKPrice"
        Me.txtExpectedKPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedKPrice.TabIndex = 8
        Me.txtExpectedKPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpectedPPrice
        '
        Me.txtExpectedPPrice.Location = New System.Drawing.Point(221, 67)
        Me.txtExpectedPPrice.Name = "txtExpectedPPrice"
        Me.txtExpectedPPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedPPrice.TabIndex = 7
        Me.txtExpectedPPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_Depth
        '
        Me.label_Depth.AutoSize = True
        Me.label_Depth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Depth.Location = New System.Drawing.Point(10, 71)
        Me.label_Depth.Name = "label_Depth"
        Me.label_Depth.Size = New System.Drawing.Size(138, 13)
        Me.label_Depth.TabIndex = 6
        Me.label_Depth.Text = "Expected Phosphorus Price"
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
        Me.button_Export.Visible = False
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
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel5)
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
        Me.TabControl_Main.Text = "TabControl1"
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
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem_General
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.group_Sample)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(575, 398)
        Me.Panel1.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.txtTargetYieldHigh)
        Me.GroupBox1.Controls.Add(Me.txtTargetYieldLow)
        Me.GroupBox1.Controls.Add(Me.Label58)
        Me.GroupBox1.Controls.Add(Me.Label57)
        Me.GroupBox1.Controls.Add(Me.Label56)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtExpectedGrainPrice)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboCropType)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtTargetYield)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(21, 17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 161)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label17
        '
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Maroon
        Me.Label17.Location = New System.Drawing.Point(97, 126)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(314, 24)
        Me.Label17.TabIndex = 82
        Me.Label17.Text = "*Yield Potential values come from the GrainN model.  Make the adjustments to the target yield by modifying the GrainN Target Yield values."
        '
        'TextBox3
        '
        Me.TextBox3.Enabled = False
        Me.TextBox3.Location = New System.Drawing.Point(388, 60)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(38, 20)
        Me.TextBox3.TabIndex = 39
        Me.TextBox3.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(273, 63)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(111, 17)
        Me.CheckBox1.TabIndex = 38
        Me.CheckBox1.Text = "Yield Variance (%)"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'txtTargetYieldHigh
        '
        Me.txtTargetYieldHigh.Enabled = False
        Me.txtTargetYieldHigh.Location = New System.Drawing.Point(242, 99)
        Me.txtTargetYieldHigh.Name = "txtTargetYieldHigh"
        Me.txtTargetYieldHigh.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYieldHigh.TabIndex = 37
        Me.txtTargetYieldHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTargetYieldLow
        '
        Me.txtTargetYieldLow.Enabled = False
        Me.txtTargetYieldLow.Location = New System.Drawing.Point(113, 99)
        Me.txtTargetYieldLow.Name = "txtTargetYieldLow"
        Me.txtTargetYieldLow.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYieldLow.TabIndex = 35
        Me.txtTargetYieldLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label58.Location = New System.Drawing.Point(260, 82)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(29, 13)
        Me.Label58.TabIndex = 81
        Me.Label58.Text = "High"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label57.Location = New System.Drawing.Point(186, 83)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(52, 13)
        Me.Label57.TabIndex = 80
        Me.Label57.Text = "Expected"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label56.Location = New System.Drawing.Point(136, 83)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(27, 13)
        Me.Label56.TabIndex = 79
        Me.Label56.Text = "Low"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(212, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "$ per tonne grain"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(9, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Expected Grain Price"
        '
        'txtExpectedGrainPrice
        '
        Me.txtExpectedGrainPrice.Location = New System.Drawing.Point(146, 42)
        Me.txtExpectedGrainPrice.Name = "txtExpectedGrainPrice"
        Me.txtExpectedGrainPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtExpectedGrainPrice.TabIndex = 34
        Me.txtExpectedGrainPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(308, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "t/ha"
        '
        'cboCropType
        '
        Me.cboCropType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCropType.FormattingEnabled = True
        Me.cboCropType.Location = New System.Drawing.Point(146, 16)
        Me.cboCropType.Name = "cboCropType"
        Me.cboCropType.Size = New System.Drawing.Size(227, 21)
        Me.cboCropType.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(11, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Yield Potential"
        '
        'txtTargetYield
        '
        Me.txtTargetYield.Enabled = False
        Me.txtTargetYield.Location = New System.Drawing.Point(178, 99)
        Me.txtTargetYield.Name = "txtTargetYield"
        Me.txtTargetYield.Size = New System.Drawing.Size(60, 20)
        Me.txtTargetYield.TabIndex = 36
        Me.txtTargetYield.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(9, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Crop Type"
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
        Me.TabControlPanel4.Size = New System.Drawing.Size(577, 400)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(142, 179, 231)
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(223, 237, 254)
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(0, 0, 128)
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
        Me.Panel5.Size = New System.Drawing.Size(575, 398)
        Me.Panel5.TabIndex = 11
        '
        'TabItem_LabResults
        '
        Me.TabItem_LabResults.AttachedControl = Me.TabControlPanel5
        Me.TabItem_LabResults.Name = "TabItem_LabResults"
        Me.TabItem_LabResults.Text = "Lab Results"
        '
        'frmEvalModelWABAcreGrain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(721, 425)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "frmEvalModelWABAcreGrain"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Model: WA Broadacre Grain"
        Me.group_Sample.ResumeLayout(False)
        Me.group_Sample.PerformLayout()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_LabResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Main.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlPanel4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents group_Sample As System.Windows.Forms.GroupBox
    Friend WithEvents txtExpectedKPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtExpectedPPrice As System.Windows.Forms.TextBox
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
    Friend WithEvents TabItem_General As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_LabResults As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem_Outputs As DevComponents.DotNetBar.TabItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFutureK As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFutureP As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtExpectedGrainPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboCropType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTargetYield As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtInterestPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtInterestRate As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtTargetYieldLow As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetYieldHigh As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl
End Class
