<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalModelSMPTNPlanNCotton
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
    Friend WithEvents group_Sample As System.Windows.Forms.GroupBox
    Friend WithEvents Label_PlantingDate As System.Windows.Forms.Label
    Friend WithEvents Label_SampleDate As System.Windows.Forms.Label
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
    Friend WithEvents text_Comments As System.Windows.Forms.TextBox
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_General As DevComponents.DotNetBar.TabItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabItem_Outputs As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_LabResults As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_Comments As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents date_PlantingDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents date_SampleDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents TabControl_Main As DevComponents.DotNetBar.TabControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalModelSMPTNPlanNCotton))
        Me.group_Sample = New System.Windows.Forms.GroupBox
        Me.date_PlantingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.date_SampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.Label_PlantingDate = New System.Windows.Forms.Label
        Me.Label_SampleDate = New System.Windows.Forms.Label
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
        Me.TabItem_General = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.TabItem_Comments = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabItem_LabResults = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.group_Sample.SuspendLayout()
        CType(Me.date_PlantingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.date_SampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'group_Sample
        '
        Me.group_Sample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Sample.Controls.Add(Me.date_PlantingDate)
        Me.group_Sample.Controls.Add(Me.date_SampleDate)
        Me.group_Sample.Controls.Add(Me.Label_PlantingDate)
        Me.group_Sample.Controls.Add(Me.Label_SampleDate)
        Me.group_Sample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Sample.Location = New System.Drawing.Point(8, 16)
        Me.group_Sample.Name = "group_Sample"
        Me.group_Sample.Size = New System.Drawing.Size(424, 68)
        Me.group_Sample.TabIndex = 1
        Me.group_Sample.TabStop = False
        Me.group_Sample.Text = "Sample Details"
        '
        'date_PlantingDate
        '
        '
        '
        '
        Me.date_PlantingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_PlantingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_PlantingDate.ButtonClear.Visible = True
        Me.date_PlantingDate.ButtonDropDown.Visible = True
        Me.date_PlantingDate.Location = New System.Drawing.Point(87, 20)
        '
        '
        '
        Me.date_PlantingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_PlantingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_PlantingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_PlantingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_PlantingDate.MonthCalendar.ClearButtonVisible = True
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_PlantingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_PlantingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_PlantingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_PlantingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_PlantingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_PlantingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_PlantingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_PlantingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_PlantingDate.Name = "date_PlantingDate"
        Me.date_PlantingDate.Size = New System.Drawing.Size(106, 20)
        Me.date_PlantingDate.TabIndex = 3
        '
        'date_SampleDate
        '
        '
        '
        '
        Me.date_SampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_SampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDate.ButtonClear.Visible = True
        Me.date_SampleDate.ButtonDropDown.Visible = True
        Me.date_SampleDate.Location = New System.Drawing.Point(294, 21)
        '
        '
        '
        Me.date_SampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_SampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_SampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_SampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDate.MonthCalendar.ClearButtonVisible = True
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_SampleDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_SampleDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_SampleDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_SampleDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_SampleDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SampleDate.MonthCalendar.TodayButtonVisible = True
        Me.date_SampleDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_SampleDate.Name = "date_SampleDate"
        Me.date_SampleDate.Size = New System.Drawing.Size(106, 20)
        Me.date_SampleDate.TabIndex = 1
        '
        'Label_PlantingDate
        '
        Me.Label_PlantingDate.AutoSize = True
        Me.Label_PlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_PlantingDate.Location = New System.Drawing.Point(12, 24)
        Me.Label_PlantingDate.Name = "Label_PlantingDate"
        Me.Label_PlantingDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_PlantingDate.TabIndex = 2
        Me.Label_PlantingDate.Text = "Sowing Date"
        '
        'Label_SampleDate
        '
        Me.Label_SampleDate.AutoSize = True
        Me.Label_SampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_SampleDate.Location = New System.Drawing.Point(211, 25)
        Me.Label_SampleDate.Name = "Label_SampleDate"
        Me.Label_SampleDate.Size = New System.Drawing.Size(68, 13)
        Me.Label_SampleDate.TabIndex = 0
        Me.Label_SampleDate.Text = "Sample Date"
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
        Me.grdModel.Size = New System.Drawing.Size(549, 400)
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
        Me.grid_LabResults.Size = New System.Drawing.Size(549, 400)
        Me.grid_LabResults.StyleInfo = resources.GetString("grid_LabResults.StyleInfo")
        Me.grid_LabResults.TabIndex = 5
        '
        'label_Comments
        '
        Me.label_Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label_Comments.Location = New System.Drawing.Point(4, 4)
        Me.label_Comments.Name = "label_Comments"
        Me.label_Comments.Size = New System.Drawing.Size(531, 16)
        Me.label_Comments.TabIndex = 3
        Me.label_Comments.Text = "Comments (Note: only the first two lines will be printed due to report size const" & _
            "raints)"
        '
        'text_Comments
        '
        Me.text_Comments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Comments.Location = New System.Drawing.Point(4, 20)
        Me.text_Comments.Multiline = True
        Me.text_Comments.Name = "text_Comments"
        Me.text_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.text_Comments.Size = New System.Drawing.Size(531, 32)
        Me.text_Comments.TabIndex = 2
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
        Me.ExplorerBar.BackStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ExplorerBarBackground2
        Me.ExplorerBar.BackStyle.BackColorGradientAngle = 90
        Me.ExplorerBar.BackStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ExplorerBarBackground
        Me.ExplorerBar.BackStyle.Class = ""
        Me.ExplorerBar.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions, Me.ebgPrinting})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(551, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(144, 427)
        Me.ExplorerBar.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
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
        Me.ebgActions.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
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
        Me.button_Calculate.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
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
        Me.ebgPrinting.StockStyle = DevComponents.DotNetBar.eExplorerBarStockStyle.SystemColors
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
        Me.button_Email.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Underline
        Me.button_Email.Icon = CType(resources.GetObject("button_Email.Icon"), System.Drawing.Icon)
        Me.button_Email.Name = "button_Email"
        Me.button_Email.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.button_Email.Text = "Email"
        '
        'TabControl_Main
        '
        Me.TabControl_Main.CanReorderTabs = False
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel4)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel1)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel6)
        Me.TabControl_Main.Controls.Add(Me.TabControlPanel5)
        Me.TabControl_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Main.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Main.Name = "TabControl_Main"
        Me.TabControl_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Main.SelectedTabIndex = 0
        Me.TabControl_Main.Size = New System.Drawing.Size(551, 427)
        Me.TabControl_Main.Style = DevComponents.DotNetBar.eTabStripStyle.OneNote
        Me.TabControl_Main.TabIndex = 6
        Me.TabControl_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Main.Tabs.Add(Me.TabItem_General)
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
        Me.TabControlPanel4.Size = New System.Drawing.Size(551, 402)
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
        Me.Panel4.Size = New System.Drawing.Size(549, 400)
        Me.Panel4.TabIndex = 1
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
        Me.TabControlPanel1.Size = New System.Drawing.Size(551, 402)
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
        Me.Panel1.Controls.Add(Me.group_Sample)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(549, 400)
        Me.Panel1.TabIndex = 0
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
        Me.TabControlPanel6.Size = New System.Drawing.Size(551, 402)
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
        Me.Panel6.Controls.Add(Me.text_Comments)
        Me.Panel6.Controls.Add(Me.label_Comments)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(549, 400)
        Me.Panel6.TabIndex = 1
        '
        'TabItem_Comments
        '
        Me.TabItem_Comments.AttachedControl = Me.TabControlPanel6
        Me.TabItem_Comments.Name = "TabItem_Comments"
        Me.TabItem_Comments.Text = "Comments"
        Me.TabItem_Comments.Visible = False
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.Panel5)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(551, 402)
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
        Me.Panel5.Size = New System.Drawing.Size(549, 400)
        Me.Panel5.TabIndex = 1
        '
        'TabItem_LabResults
        '
        Me.TabItem_LabResults.AttachedControl = Me.TabControlPanel5
        Me.TabItem_LabResults.Name = "TabItem_LabResults"
        Me.TabItem_LabResults.Text = "Lab Results"
        '
        'frmEvalModelSMPTNPlanNCotton
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(695, 427)
        Me.Controls.Add(Me.TabControl_Main)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Name = "frmEvalModelSMPTNPlanNCotton"
        Me.ShowInTaskbar = False
        Me.Text = "Evaluation Model: PT NPlanN Cotton"
        Me.group_Sample.ResumeLayout(False)
        Me.group_Sample.PerformLayout()
        CType(Me.date_PlantingDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.date_SampleDate, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.TabControlPanel6.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TabControlPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
