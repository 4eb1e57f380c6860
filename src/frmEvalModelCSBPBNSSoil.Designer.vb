<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalModelCSBPBNSSoil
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalModelCSBPBNSSoil))
        Me.grdModel = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ExplorerBar = New DevComponents.DotNetBar.ExplorerBar()
        Me.chkBlanketRates = New System.Windows.Forms.CheckBox()
        Me.ebgActions = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.button_Close = New DevComponents.DotNetBar.ButtonItem()
        Me.ebgAnalysis = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.button_ProfitSummaryLink = New DevComponents.DotNetBar.ButtonItem()
        Me.button_SensitityAnalysis = New DevComponents.DotNetBar.ButtonItem()
        Me.button_NBudgetLink = New DevComponents.DotNetBar.ButtonItem()
        Me.button_PLink = New DevComponents.DotNetBar.ButtonItem()
        Me.button_DSELink = New DevComponents.DotNetBar.ButtonItem()
        Me.button_RyegrassNSLink = New DevComponents.DotNetBar.ButtonItem()
        Me.grpDefaults = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLastYrLegume = New System.Windows.Forms.TextBox()
        Me.txtLastYrYield = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt2YearsAgoYield = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt2YearsAgoLegume = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnSetAsDefault = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBar.SuspendLayout()
        Me.grpDefaults.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdModel
        '
        Me.grdModel.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdModel.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdModel.ColumnInfo = "10,1,0,0,0,75,Columns:"
        Me.grdModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdModel.Location = New System.Drawing.Point(0, 0)
        Me.grdModel.Name = "grdModel"
        Me.grdModel.Rows.Count = 4
        Me.grdModel.Rows.DefaultSize = 17
        Me.grdModel.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdModel.ShowCursor = True
        Me.grdModel.ShowSort = False
        Me.grdModel.Size = New System.Drawing.Size(712, 622)
        Me.grdModel.StyleInfo = resources.GetString("grdModel.StyleInfo")
        Me.grdModel.TabIndex = 2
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
        Me.ExplorerBar.Controls.Add(Me.grpDefaults)
        Me.ExplorerBar.Controls.Add(Me.chkBlanketRates)
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions, Me.ebgAnalysis})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(712, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(144, 622)
        Me.ExplorerBar.TabIndex = 4
        Me.ExplorerBar.Text = "ExplorerBar1"
        '
        'chkBlanketRates
        '
        Me.chkBlanketRates.BackColor = System.Drawing.Color.Transparent
        Me.chkBlanketRates.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkBlanketRates.Location = New System.Drawing.Point(11, 237)
        Me.chkBlanketRates.Name = "chkBlanketRates"
        Me.chkBlanketRates.Size = New System.Drawing.Size(121, 49)
        Me.chkBlanketRates.TabIndex = 0
        Me.chkBlanketRates.Text = "Show Blanket Rates (Paddock areas required)"
        Me.chkBlanketRates.UseVisualStyleBackColor = False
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
        Me.ebgActions.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
        Me.ebgActions.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Close})
        Me.ebgActions.Text = "Actions"
        Me.ebgActions.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.TitleHotStyle.Class = ""
        Me.ebgActions.TitleHotStyle.CornerDiameter = 3
        Me.ebgActions.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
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
        Me.button_Close.Text = "Close"
        '
        'ebgAnalysis
        '
        Me.ebgAnalysis.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgAnalysis.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgAnalysis.BackStyle.BorderBottomWidth = 1
        Me.ebgAnalysis.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgAnalysis.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgAnalysis.BackStyle.BorderLeftWidth = 1
        Me.ebgAnalysis.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgAnalysis.BackStyle.BorderRightWidth = 1
        Me.ebgAnalysis.BackStyle.Class = ""
        Me.ebgAnalysis.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgAnalysis.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgAnalysis.ExpandBorderColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ebgAnalysis.Expanded = True
        Me.ebgAnalysis.ExpandForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.ebgAnalysis.ExpandHotBorderColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ebgAnalysis.ExpandHotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgAnalysis.Name = "ebgAnalysis"
        Me.ebgAnalysis.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_ProfitSummaryLink, Me.button_SensitityAnalysis, Me.button_NBudgetLink, Me.button_PLink, Me.button_DSELink, Me.button_RyegrassNSLink})
        Me.ebgAnalysis.Text = "Analysis"
        Me.ebgAnalysis.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgAnalysis.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgAnalysis.TitleHotStyle.Class = ""
        Me.ebgAnalysis.TitleHotStyle.CornerDiameter = 3
        Me.ebgAnalysis.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgAnalysis.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgAnalysis.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgAnalysis.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgAnalysis.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgAnalysis.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgAnalysis.TitleStyle.Class = ""
        Me.ebgAnalysis.TitleStyle.CornerDiameter = 3
        Me.ebgAnalysis.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgAnalysis.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgAnalysis.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgAnalysis.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgAnalysis.WordWrapSubItems = False
        '
        'button_ProfitSummaryLink
        '
        Me.button_ProfitSummaryLink.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_ProfitSummaryLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_ProfitSummaryLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_ProfitSummaryLink.HotFontUnderline = True
        Me.button_ProfitSummaryLink.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_ProfitSummaryLink.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.button_ProfitSummaryLink.Icon = CType(resources.GetObject("button_ProfitSummaryLink.Icon"), System.Drawing.Icon)
        Me.button_ProfitSummaryLink.Name = "button_ProfitSummaryLink"
        Me.button_ProfitSummaryLink.Text = "Profit Summary Link"
        '
        'button_SensitityAnalysis
        '
        Me.button_SensitityAnalysis.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_SensitityAnalysis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_SensitityAnalysis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_SensitityAnalysis.HotFontUnderline = True
        Me.button_SensitityAnalysis.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_SensitityAnalysis.Icon = CType(resources.GetObject("button_SensitityAnalysis.Icon"), System.Drawing.Icon)
        Me.button_SensitityAnalysis.Name = "button_SensitityAnalysis"
        Me.button_SensitityAnalysis.Text = "Sensitivity analysis"
        Me.button_SensitityAnalysis.Visible = False
        '
        'button_NBudgetLink
        '
        Me.button_NBudgetLink.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_NBudgetLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_NBudgetLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_NBudgetLink.HotFontUnderline = True
        Me.button_NBudgetLink.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_NBudgetLink.Icon = CType(resources.GetObject("button_NBudgetLink.Icon"), System.Drawing.Icon)
        Me.button_NBudgetLink.Name = "button_NBudgetLink"
        Me.button_NBudgetLink.Text = "N budget link"
        '
        'button_PLink
        '
        Me.button_PLink.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_PLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_PLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_PLink.HotFontUnderline = True
        Me.button_PLink.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_PLink.Icon = CType(resources.GetObject("button_PLink.Icon"), System.Drawing.Icon)
        Me.button_PLink.Name = "button_PLink"
        Me.button_PLink.Text = "Soil P link"
        '
        'button_DSELink
        '
        Me.button_DSELink.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_DSELink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_DSELink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_DSELink.HotFontUnderline = True
        Me.button_DSELink.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_DSELink.Icon = CType(resources.GetObject("button_DSELink.Icon"), System.Drawing.Icon)
        Me.button_DSELink.Name = "button_DSELink"
        Me.button_DSELink.Text = "DSE link"
        '
        'button_RyegrassNSLink
        '
        Me.button_RyegrassNSLink.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_RyegrassNSLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_RyegrassNSLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_RyegrassNSLink.HotFontUnderline = True
        Me.button_RyegrassNSLink.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_RyegrassNSLink.Icon = CType(resources.GetObject("button_RyegrassNSLink.Icon"), System.Drawing.Icon)
        Me.button_RyegrassNSLink.Name = "button_RyegrassNSLink"
        Me.button_RyegrassNSLink.Text = "Ryegrass NS link"
        '
        'grpDefaults
        '
        Me.grpDefaults.BackColor = System.Drawing.Color.Transparent
        Me.grpDefaults.Controls.Add(Me.btnApply)
        Me.grpDefaults.Controls.Add(Me.btnSetAsDefault)
        Me.grpDefaults.Controls.Add(Me.txt2YearsAgoYield)
        Me.grpDefaults.Controls.Add(Me.Label3)
        Me.grpDefaults.Controls.Add(Me.txt2YearsAgoLegume)
        Me.grpDefaults.Controls.Add(Me.Label4)
        Me.grpDefaults.Controls.Add(Me.txtLastYrYield)
        Me.grpDefaults.Controls.Add(Me.Label2)
        Me.grpDefaults.Controls.Add(Me.txtLastYrLegume)
        Me.grpDefaults.Controls.Add(Me.Label1)
        Me.grpDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDefaults.ForeColor = System.Drawing.Color.Black
        Me.grpDefaults.Location = New System.Drawing.Point(6, 292)
        Me.grpDefaults.Name = "grpDefaults"
        Me.grpDefaults.Size = New System.Drawing.Size(135, 241)
        Me.grpDefaults.TabIndex = 1
        Me.grpDefaults.TabStop = False
        Me.grpDefaults.Text = "Defaults"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 43)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Last Year Legume in Pasture %"
        '
        'txtLastYrLegume
        '
        Me.txtLastYrLegume.Location = New System.Drawing.Point(79, 33)
        Me.txtLastYrLegume.Name = "txtLastYrLegume"
        Me.txtLastYrLegume.Size = New System.Drawing.Size(41, 21)
        Me.txtLastYrLegume.TabIndex = 1
        '
        'txtLastYrYield
        '
        Me.txtLastYrYield.Location = New System.Drawing.Point(79, 63)
        Me.txtLastYrYield.Name = "txtLastYrYield"
        Me.txtLastYrYield.Size = New System.Drawing.Size(41, 21)
        Me.txtLastYrYield.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 31)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Last Year Yield"
        '
        'txt2YearsAgoYield
        '
        Me.txt2YearsAgoYield.Location = New System.Drawing.Point(79, 149)
        Me.txt2YearsAgoYield.Name = "txt2YearsAgoYield"
        Me.txt2YearsAgoYield.Size = New System.Drawing.Size(41, 21)
        Me.txt2YearsAgoYield.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 31)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "2 Years Ago Yield"
        '
        'txt2YearsAgoLegume
        '
        Me.txt2YearsAgoLegume.Location = New System.Drawing.Point(79, 118)
        Me.txt2YearsAgoLegume.Name = "txt2YearsAgoLegume"
        Me.txt2YearsAgoLegume.Size = New System.Drawing.Size(41, 21)
        Me.txt2YearsAgoLegume.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 43)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "2 Years Ago Legume in Pasture %"
        '
        'btnSetAsDefault
        '
        Me.btnSetAsDefault.Location = New System.Drawing.Point(9, 180)
        Me.btnSetAsDefault.Name = "btnSetAsDefault"
        Me.btnSetAsDefault.Size = New System.Drawing.Size(120, 23)
        Me.btnSetAsDefault.TabIndex = 8
        Me.btnSetAsDefault.Text = "Save As Default"
        Me.btnSetAsDefault.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(9, 209)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(120, 23)
        Me.btnApply.TabIndex = 9
        Me.btnApply.Text = "Apply Settings"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'frmEvalModelCSBPBNSSoil
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(856, 622)
        Me.Controls.Add(Me.grdModel)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "frmEvalModelCSBPBNSSoil"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Model RALTEVIA BNS Soil Parameters"
        CType(Me.grdModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBar.ResumeLayout(False)
        Me.grpDefaults.ResumeLayout(False)
        Me.grpDefaults.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdModel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ExplorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents ebgActions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents ebgAnalysis As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Close As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_SensitityAnalysis As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_NBudgetLink As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_DSELink As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_RyegrassNSLink As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_ProfitSummaryLink As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents chkBlanketRates As System.Windows.Forms.CheckBox
    Friend WithEvents grpDefaults As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetAsDefault As System.Windows.Forms.Button
    Friend WithEvents txt2YearsAgoYield As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt2YearsAgoLegume As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLastYrYield As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLastYrLegume As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents button_PLink As DevComponents.DotNetBar.ButtonItem
End Class
