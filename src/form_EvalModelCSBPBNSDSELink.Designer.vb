<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_EvalModelCSBPBNSDSELink
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_EvalModelCSBPBNSDSELink))
        Me.ExplorerBar = New DevComponents.DotNetBar.ExplorerBar()
        Me.ebgActions = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.button_New = New DevComponents.DotNetBar.ButtonItem()
        Me.button_ClearMonths = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Open = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Save = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Close = New DevComponents.DotNetBar.ButtonItem()
        Me.bar_Reports = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.button_Preview = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Print = New DevComponents.DotNetBar.ButtonItem()
        Me.grid_Inputs = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grid_MonthSelect = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_Inputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_MonthSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExplorerBar
        '
        Me.ExplorerBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.ExplorerBar.BackColor = System.Drawing.SystemColors.Control
        '
        '
        '
        Me.ExplorerBar.BackStyle.BackColor2SchemePart = CType(56, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExplorerBar.BackStyle.BackColorGradientAngle = 90
        Me.ExplorerBar.BackStyle.BackColorSchemePart = CType(55, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions, Me.bar_Reports})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(825, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(126, 362)
        Me.ExplorerBar.TabIndex = 5
        Me.ExplorerBar.Text = "ExplorerBar1"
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
        Me.ebgActions.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgActions.Expanded = True
        Me.ebgActions.Name = "ebgActions"
        Me.ebgActions.StockStyle = CType(0, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ebgActions.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_New, Me.button_ClearMonths, Me.button_Open, Me.button_Save, Me.button_Close})
        Me.ebgActions.Text = "Actions"
        '
        '
        '
        Me.ebgActions.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.TitleHotStyle.CornerDiameter = 3
        Me.ebgActions.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.ebgActions.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgActions.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgActions.TitleStyle.CornerDiameter = 3
        Me.ebgActions.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgActions.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgActions.WordWrapSubItems = False
        '
        'button_New
        '
        Me.button_New.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_New.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_New.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_New.HotFontUnderline = True
        Me.button_New.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_New.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_New.Icon = CType(resources.GetObject("button_New.Icon"), System.Drawing.Icon)
        Me.button_New.ImagePaddingHorizontal = 8
        Me.button_New.Name = "button_New"
        Me.button_New.Text = "New"
        '
        'button_ClearMonths
        '
        Me.button_ClearMonths.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_ClearMonths.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_ClearMonths.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_ClearMonths.HotFontUnderline = True
        Me.button_ClearMonths.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_ClearMonths.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_ClearMonths.Icon = CType(resources.GetObject("button_ClearMonths.Icon"), System.Drawing.Icon)
        Me.button_ClearMonths.ImagePaddingHorizontal = 8
        Me.button_ClearMonths.Name = "button_ClearMonths"
        Me.button_ClearMonths.Text = "Clear months"
        '
        'button_Open
        '
        Me.button_Open.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Open.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Open.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Open.HotFontUnderline = True
        Me.button_Open.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Open.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_Open.Icon = CType(resources.GetObject("button_Open.Icon"), System.Drawing.Icon)
        Me.button_Open.ImagePaddingHorizontal = 8
        Me.button_Open.Name = "button_Open"
        Me.button_Open.Text = "Open"
        '
        'button_Save
        '
        Me.button_Save.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Save.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Save.HotFontUnderline = True
        Me.button_Save.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Save.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_Save.Icon = CType(resources.GetObject("button_Save.Icon"), System.Drawing.Icon)
        Me.button_Save.ImagePaddingHorizontal = 8
        Me.button_Save.Name = "button_Save"
        Me.button_Save.Text = "Save"
        '
        'button_Close
        '
        Me.button_Close.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Close.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.button_Close.HotFontUnderline = True
        Me.button_Close.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.button_Close.Icon = CType(resources.GetObject("button_Close.Icon"), System.Drawing.Icon)
        Me.button_Close.ImagePaddingHorizontal = 8
        Me.button_Close.Name = "button_Close"
        Me.button_Close.Text = "Close"
        '
        'bar_Reports
        '
        '
        '
        '
        Me.bar_Reports.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.bar_Reports.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.bar_Reports.BackStyle.BorderBottomWidth = 1
        Me.bar_Reports.BackStyle.BorderColor = System.Drawing.Color.White
        Me.bar_Reports.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.bar_Reports.BackStyle.BorderLeftWidth = 1
        Me.bar_Reports.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.bar_Reports.BackStyle.BorderRightWidth = 1
        Me.bar_Reports.Cursor = System.Windows.Forms.Cursors.Default
        Me.bar_Reports.ExpandBorderColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.bar_Reports.Expanded = True
        Me.bar_Reports.ExpandForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.bar_Reports.ExpandHotBorderColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.bar_Reports.ExpandHotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bar_Reports.Name = "bar_Reports"
        Me.bar_Reports.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Preview, Me.button_Print})
        Me.bar_Reports.Text = "Reports"
        '
        '
        '
        Me.bar_Reports.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.bar_Reports.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.bar_Reports.TitleHotStyle.CornerDiameter = 3
        Me.bar_Reports.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.bar_Reports.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.bar_Reports.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.bar_Reports.TitleStyle.BackColor = System.Drawing.Color.White
        Me.bar_Reports.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.bar_Reports.TitleStyle.CornerDiameter = 3
        Me.bar_Reports.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.bar_Reports.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.bar_Reports.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.bar_Reports.WordWrapSubItems = False
        '
        'button_Preview
        '
        Me.button_Preview.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Preview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Preview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.button_Preview.HotFontUnderline = True
        Me.button_Preview.HotForeColor = System.Drawing.SystemColors.ControlDark
        Me.button_Preview.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_Preview.Icon = CType(resources.GetObject("button_Preview.Icon"), System.Drawing.Icon)
        Me.button_Preview.ImagePaddingHorizontal = 8
        Me.button_Preview.Name = "button_Preview"
        Me.button_Preview.Text = "Preview"
        '
        'button_Print
        '
        Me.button_Print.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.button_Print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button_Print.ForeColor = System.Drawing.SystemColors.ControlText
        Me.button_Print.HotFontUnderline = True
        Me.button_Print.HotForeColor = System.Drawing.SystemColors.ControlDark
        Me.button_Print.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.button_Print.Icon = CType(resources.GetObject("button_Print.Icon"), System.Drawing.Icon)
        Me.button_Print.ImagePaddingHorizontal = 8
        Me.button_Print.Name = "button_Print"
        Me.button_Print.Text = "Print"
        '
        'grid_Inputs
        '
        Me.grid_Inputs.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_Inputs.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.grid_Inputs.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_Inputs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_Inputs.ColumnInfo = resources.GetString("grid_Inputs.ColumnInfo")
        Me.grid_Inputs.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grid_Inputs.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.grid_Inputs.Location = New System.Drawing.Point(199, 5)
        Me.grid_Inputs.Name = "grid_Inputs"
        Me.grid_Inputs.Rows.Count = 15
        Me.grid_Inputs.Rows.DefaultSize = 17
        Me.grid_Inputs.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grid_Inputs.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_Inputs.ShowSort = False
        Me.grid_Inputs.Size = New System.Drawing.Size(625, 356)
        Me.grid_Inputs.StyleInfo = resources.GetString("grid_Inputs.StyleInfo")
        Me.grid_Inputs.TabIndex = 6
        '
        'grid_MonthSelect
        '
        Me.grid_MonthSelect.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_MonthSelect.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grid_MonthSelect.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_MonthSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grid_MonthSelect.ColumnInfo = resources.GetString("grid_MonthSelect.ColumnInfo")
        Me.grid_MonthSelect.ExtendLastCol = True
        Me.grid_MonthSelect.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grid_MonthSelect.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.grid_MonthSelect.Location = New System.Drawing.Point(2, 5)
        Me.grid_MonthSelect.Name = "grid_MonthSelect"
        Me.grid_MonthSelect.Rows.Count = 15
        Me.grid_MonthSelect.Rows.DefaultSize = 17
        Me.grid_MonthSelect.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grid_MonthSelect.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grid_MonthSelect.ShowSort = False
        Me.grid_MonthSelect.Size = New System.Drawing.Size(194, 356)
        Me.grid_MonthSelect.StyleInfo = resources.GetString("grid_MonthSelect.StyleInfo")
        Me.grid_MonthSelect.TabIndex = 8
        '
        'form_EvalModelCSBPBNSDSELink
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(951, 362)
        Me.Controls.Add(Me.grid_MonthSelect)
        Me.Controls.Add(Me.grid_Inputs)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "form_EvalModelCSBPBNSDSELink"
        Me.Text = "DSE Link"
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_Inputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_MonthSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExplorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents ebgActions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents button_Close As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bar_Reports As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents grid_Inputs As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_MonthSelect As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents button_New As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Save As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Open As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_ClearMonths As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Preview As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Print As DevComponents.DotNetBar.ButtonItem
End Class
