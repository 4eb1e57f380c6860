<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailSample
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailSample))
        Me.tab_Main = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.group_Evaluation = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.combo_growingYear = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.text_Evaluation = New System.Windows.Forms.TextBox()
        Me.label_Evaluation = New System.Windows.Forms.Label()
        Me.button_EvaluationSelect = New System.Windows.Forms.Button()
        Me.text_Longitude = New System.Windows.Forms.TextBox()
        Me.text_Latitude = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.combo_Product = New System.Windows.Forms.ComboBox()
        Me.combo_growingSeason = New System.Windows.Forms.ComboBox()
        Me.text_Barcode = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.text_DepthTo = New System.Windows.Forms.TextBox()
        Me.text_DepthFrom = New System.Windows.Forms.TextBox()
        Me.date_SamplingDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.Label_GrainPlantingDate = New System.Windows.Forms.Label()
        Me.label_GrainTargetProtein = New System.Windows.Forms.Label()
        Me.label_GrainTargetYield = New System.Windows.Forms.Label()
        Me.group_GrainSample = New System.Windows.Forms.GroupBox()
        Me.combo_Paddock = New System.Windows.Forms.ComboBox()
        Me.button_FarmPaddockAdd = New System.Windows.Forms.Button()
        Me.label_Paddock = New System.Windows.Forms.Label()
        Me.text_Farm = New System.Windows.Forms.TextBox()
        Me.label_Farm = New System.Windows.Forms.Label()
        Me.text_Organisation = New System.Windows.Forms.TextBox()
        Me.label_Organisation = New System.Windows.Forms.Label()
        Me.button_FarmPaddockSelect = New System.Windows.Forms.Button()
        Me.TabItem_Grain = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.error_detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tooltipCotton = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExplorerBar = New DevComponents.DotNetBar.ExplorerBar()
        Me.ebgActions = New DevComponents.DotNetBar.ExplorerBarGroupItem()
        Me.btnItemSave = New DevComponents.DotNetBar.ButtonItem()
        Me.btnItemClose = New DevComponents.DotNetBar.ButtonItem()
        CType(Me.tab_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Main.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.group_Evaluation.SuspendLayout()
        CType(Me.date_SamplingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_GrainSample.SuspendLayout()
        CType(Me.error_detail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tab_Main
        '
        Me.tab_Main.CanReorderTabs = False
        Me.tab_Main.Controls.Add(Me.TabControlPanel2)
        Me.tab_Main.Dock = System.Windows.Forms.DockStyle.Left
        Me.tab_Main.Location = New System.Drawing.Point(0, 0)
        Me.tab_Main.Name = "tab_Main"
        Me.tab_Main.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab_Main.SelectedTabIndex = 0
        Me.tab_Main.Size = New System.Drawing.Size(677, 346)
        Me.tab_Main.Style = CType(2, DevComponents.DotNetBar.eTabStripStyle)
        Me.tab_Main.TabIndex = 8
        Me.tab_Main.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tab_Main.Tabs.Add(Me.TabItem_Grain)
        Me.tab_Main.Text = "Paddock history details"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.Panel2)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(677, 321)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem_Grain
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.group_Evaluation)
        Me.Panel2.Controls.Add(Me.group_GrainSample)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(611, 319)
        Me.Panel2.TabIndex = 0
        '
        'group_Evaluation
        '
        Me.group_Evaluation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_Evaluation.Controls.Add(Me.Label3)
        Me.group_Evaluation.Controls.Add(Me.Label2)
        Me.group_Evaluation.Controls.Add(Me.Label1)
        Me.group_Evaluation.Controls.Add(Me.combo_growingYear)
        Me.group_Evaluation.Controls.Add(Me.Label14)
        Me.group_Evaluation.Controls.Add(Me.Label18)
        Me.group_Evaluation.Controls.Add(Me.Label13)
        Me.group_Evaluation.Controls.Add(Me.text_Evaluation)
        Me.group_Evaluation.Controls.Add(Me.label_Evaluation)
        Me.group_Evaluation.Controls.Add(Me.button_EvaluationSelect)
        Me.group_Evaluation.Controls.Add(Me.text_Longitude)
        Me.group_Evaluation.Controls.Add(Me.text_Latitude)
        Me.group_Evaluation.Controls.Add(Me.Label15)
        Me.group_Evaluation.Controls.Add(Me.Label16)
        Me.group_Evaluation.Controls.Add(Me.combo_Product)
        Me.group_Evaluation.Controls.Add(Me.combo_growingSeason)
        Me.group_Evaluation.Controls.Add(Me.text_Barcode)
        Me.group_Evaluation.Controls.Add(Me.Label12)
        Me.group_Evaluation.Controls.Add(Me.text_DepthTo)
        Me.group_Evaluation.Controls.Add(Me.text_DepthFrom)
        Me.group_Evaluation.Controls.Add(Me.date_SamplingDate)
        Me.group_Evaluation.Controls.Add(Me.Label_GrainPlantingDate)
        Me.group_Evaluation.Controls.Add(Me.label_GrainTargetProtein)
        Me.group_Evaluation.Controls.Add(Me.label_GrainTargetYield)
        Me.group_Evaluation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_Evaluation.Location = New System.Drawing.Point(13, 117)
        Me.group_Evaluation.Name = "group_Evaluation"
        Me.group_Evaluation.Size = New System.Drawing.Size(580, 191)
        Me.group_Evaluation.TabIndex = 20
        Me.group_Evaluation.TabStop = False
        Me.group_Evaluation.Text = "Sample Data"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.ForeColor = System.Drawing.Color.Crimson
        Me.Label3.Location = New System.Drawing.Point(64, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 13)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "*"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.ForeColor = System.Drawing.Color.Crimson
        Me.Label2.Location = New System.Drawing.Point(54, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 13)
        Me.Label2.TabIndex = 75
        Me.Label2.Text = "*"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Crimson
        Me.Label1.Location = New System.Drawing.Point(11, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 12)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "* Please enter GPS Coordinates in Decimal Degrees"
        '
        'combo_growingYear
        '
        Me.combo_growingYear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_growingYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_growingYear.Location = New System.Drawing.Point(283, 81)
        Me.combo_growingYear.Name = "combo_growingYear"
        Me.combo_growingYear.Size = New System.Drawing.Size(85, 21)
        Me.combo_growingYear.TabIndex = 72
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(417, 27)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 13)
        Me.Label14.TabIndex = 71
        Me.Label14.Text = "Product"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label18.Location = New System.Drawing.Point(197, 87)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 70
        Me.Label18.Text = "Growing Year"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(196, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 13)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Growing Season"
        '
        'text_Evaluation
        '
        Me.text_Evaluation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Evaluation.Location = New System.Drawing.Point(77, 114)
        Me.text_Evaluation.Name = "text_Evaluation"
        Me.text_Evaluation.ReadOnly = True
        Me.text_Evaluation.Size = New System.Drawing.Size(392, 20)
        Me.text_Evaluation.TabIndex = 67
        '
        'label_Evaluation
        '
        Me.label_Evaluation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Evaluation.Location = New System.Drawing.Point(15, 117)
        Me.label_Evaluation.Name = "label_Evaluation"
        Me.label_Evaluation.Size = New System.Drawing.Size(54, 20)
        Me.label_Evaluation.TabIndex = 66
        Me.label_Evaluation.Text = "Evaluation"
        '
        'button_EvaluationSelect
        '
        Me.button_EvaluationSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_EvaluationSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_EvaluationSelect.Location = New System.Drawing.Point(482, 112)
        Me.button_EvaluationSelect.Name = "button_EvaluationSelect"
        Me.button_EvaluationSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_EvaluationSelect.TabIndex = 68
        Me.button_EvaluationSelect.Text = "Select"
        '
        'text_Longitude
        '
        Me.text_Longitude.Location = New System.Drawing.Point(77, 81)
        Me.text_Longitude.Name = "text_Longitude"
        Me.text_Longitude.Size = New System.Drawing.Size(102, 20)
        Me.text_Longitude.TabIndex = 62
        Me.text_Longitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_Latitude
        '
        Me.text_Latitude.Location = New System.Drawing.Point(77, 52)
        Me.text_Latitude.Name = "text_Latitude"
        Me.text_Latitude.Size = New System.Drawing.Size(102, 20)
        Me.text_Latitude.TabIndex = 61
        Me.text_Latitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(15, 87)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 13)
        Me.Label15.TabIndex = 60
        Me.Label15.Text = "Longitude"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(15, 57)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 13)
        Me.Label16.TabIndex = 59
        Me.Label16.Text = "Latitude"
        '
        'combo_Product
        '
        Me.combo_Product.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_Product.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_Product.Location = New System.Drawing.Point(482, 22)
        Me.combo_Product.Name = "combo_Product"
        Me.combo_Product.Size = New System.Drawing.Size(82, 21)
        Me.combo_Product.TabIndex = 58
        '
        'combo_growingSeason
        '
        Me.combo_growingSeason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_growingSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_growingSeason.Location = New System.Drawing.Point(283, 51)
        Me.combo_growingSeason.Name = "combo_growingSeason"
        Me.combo_growingSeason.Size = New System.Drawing.Size(85, 21)
        Me.combo_growingSeason.TabIndex = 56
        '
        'text_Barcode
        '
        Me.text_Barcode.Location = New System.Drawing.Point(77, 23)
        Me.text_Barcode.Name = "text_Barcode"
        Me.text_Barcode.Size = New System.Drawing.Size(102, 20)
        Me.text_Barcode.TabIndex = 51
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(15, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "Barcode"
        '
        'text_DepthTo
        '
        Me.text_DepthTo.Location = New System.Drawing.Point(483, 81)
        Me.text_DepthTo.Name = "text_DepthTo"
        Me.text_DepthTo.Size = New System.Drawing.Size(81, 20)
        Me.text_DepthTo.TabIndex = 44
        Me.text_DepthTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'text_DepthFrom
        '
        Me.text_DepthFrom.Location = New System.Drawing.Point(482, 52)
        Me.text_DepthFrom.Name = "text_DepthFrom"
        Me.text_DepthFrom.Size = New System.Drawing.Size(82, 20)
        Me.text_DepthFrom.TabIndex = 43
        Me.text_DepthFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'date_SamplingDate
        '
        '
        '
        '
        Me.date_SamplingDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.date_SamplingDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SamplingDate.ButtonClear.Visible = True
        Me.date_SamplingDate.ButtonDropDown.Visible = True
        Me.date_SamplingDate.Location = New System.Drawing.Point(283, 23)
        '
        '
        '
        '
        '
        '
        Me.date_SamplingDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_SamplingDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.date_SamplingDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.date_SamplingDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SamplingDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.date_SamplingDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.date_SamplingDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SamplingDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.date_SamplingDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.date_SamplingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.date_SamplingDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.date_SamplingDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.date_SamplingDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SamplingDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.date_SamplingDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.date_SamplingDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.date_SamplingDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.date_SamplingDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.date_SamplingDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.date_SamplingDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.date_SamplingDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.date_SamplingDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.date_SamplingDate.MonthCalendar.TodayButtonVisible = True
        Me.date_SamplingDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.date_SamplingDate.Name = "date_SamplingDate"
        Me.date_SamplingDate.Size = New System.Drawing.Size(109, 20)
        Me.date_SamplingDate.TabIndex = 38
        '
        'Label_GrainPlantingDate
        '
        Me.Label_GrainPlantingDate.AutoSize = True
        Me.Label_GrainPlantingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label_GrainPlantingDate.Location = New System.Drawing.Point(196, 27)
        Me.Label_GrainPlantingDate.Name = "Label_GrainPlantingDate"
        Me.Label_GrainPlantingDate.Size = New System.Drawing.Size(76, 13)
        Me.Label_GrainPlantingDate.TabIndex = 37
        Me.Label_GrainPlantingDate.Text = "Sampling Date"
        '
        'label_GrainTargetProtein
        '
        Me.label_GrainTargetProtein.AutoSize = True
        Me.label_GrainTargetProtein.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetProtein.Location = New System.Drawing.Point(417, 87)
        Me.label_GrainTargetProtein.Name = "label_GrainTargetProtein"
        Me.label_GrainTargetProtein.Size = New System.Drawing.Size(52, 13)
        Me.label_GrainTargetProtein.TabIndex = 41
        Me.label_GrainTargetProtein.Text = "Depth To"
        '
        'label_GrainTargetYield
        '
        Me.label_GrainTargetYield.AutoSize = True
        Me.label_GrainTargetYield.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_GrainTargetYield.Location = New System.Drawing.Point(417, 57)
        Me.label_GrainTargetYield.Name = "label_GrainTargetYield"
        Me.label_GrainTargetYield.Size = New System.Drawing.Size(62, 13)
        Me.label_GrainTargetYield.TabIndex = 39
        Me.label_GrainTargetYield.Text = "Depth From"
        '
        'group_GrainSample
        '
        Me.group_GrainSample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.group_GrainSample.Controls.Add(Me.combo_Paddock)
        Me.group_GrainSample.Controls.Add(Me.button_FarmPaddockAdd)
        Me.group_GrainSample.Controls.Add(Me.label_Paddock)
        Me.group_GrainSample.Controls.Add(Me.text_Farm)
        Me.group_GrainSample.Controls.Add(Me.label_Farm)
        Me.group_GrainSample.Controls.Add(Me.text_Organisation)
        Me.group_GrainSample.Controls.Add(Me.label_Organisation)
        Me.group_GrainSample.Controls.Add(Me.button_FarmPaddockSelect)
        Me.group_GrainSample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.group_GrainSample.Location = New System.Drawing.Point(13, 9)
        Me.group_GrainSample.Name = "group_GrainSample"
        Me.group_GrainSample.Size = New System.Drawing.Size(580, 102)
        Me.group_GrainSample.TabIndex = 4
        Me.group_GrainSample.TabStop = False
        Me.group_GrainSample.Text = "Organisation Data"
        '
        'combo_Paddock
        '
        Me.combo_Paddock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_Paddock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_Paddock.Location = New System.Drawing.Point(96, 66)
        Me.combo_Paddock.Name = "combo_Paddock"
        Me.combo_Paddock.Size = New System.Drawing.Size(383, 21)
        Me.combo_Paddock.TabIndex = 73
        '
        'button_FarmPaddockAdd
        '
        Me.button_FarmPaddockAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_FarmPaddockAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_FarmPaddockAdd.Location = New System.Drawing.Point(486, 66)
        Me.button_FarmPaddockAdd.Name = "button_FarmPaddockAdd"
        Me.button_FarmPaddockAdd.Size = New System.Drawing.Size(75, 23)
        Me.button_FarmPaddockAdd.TabIndex = 44
        Me.button_FarmPaddockAdd.Text = "Add"
        '
        'label_Paddock
        '
        Me.label_Paddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Paddock.Location = New System.Drawing.Point(8, 69)
        Me.label_Paddock.Name = "label_Paddock"
        Me.label_Paddock.Size = New System.Drawing.Size(88, 20)
        Me.label_Paddock.TabIndex = 39
        Me.label_Paddock.Text = "Paddock"
        '
        'text_Farm
        '
        Me.text_Farm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Farm.Location = New System.Drawing.Point(96, 43)
        Me.text_Farm.Name = "text_Farm"
        Me.text_Farm.ReadOnly = True
        Me.text_Farm.Size = New System.Drawing.Size(384, 20)
        Me.text_Farm.TabIndex = 42
        '
        'label_Farm
        '
        Me.label_Farm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Farm.Location = New System.Drawing.Point(8, 45)
        Me.label_Farm.Name = "label_Farm"
        Me.label_Farm.Size = New System.Drawing.Size(88, 20)
        Me.label_Farm.TabIndex = 38
        Me.label_Farm.Text = "Farm"
        '
        'text_Organisation
        '
        Me.text_Organisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.text_Organisation.Location = New System.Drawing.Point(96, 19)
        Me.text_Organisation.Name = "text_Organisation"
        Me.text_Organisation.ReadOnly = True
        Me.text_Organisation.Size = New System.Drawing.Size(384, 20)
        Me.text_Organisation.TabIndex = 40
        '
        'label_Organisation
        '
        Me.label_Organisation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.label_Organisation.Location = New System.Drawing.Point(8, 21)
        Me.label_Organisation.Name = "label_Organisation"
        Me.label_Organisation.Size = New System.Drawing.Size(88, 20)
        Me.label_Organisation.TabIndex = 37
        Me.label_Organisation.Text = "Trading Name"
        '
        'button_FarmPaddockSelect
        '
        Me.button_FarmPaddockSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button_FarmPaddockSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button_FarmPaddockSelect.Location = New System.Drawing.Point(486, 19)
        Me.button_FarmPaddockSelect.Name = "button_FarmPaddockSelect"
        Me.button_FarmPaddockSelect.Size = New System.Drawing.Size(75, 23)
        Me.button_FarmPaddockSelect.TabIndex = 41
        Me.button_FarmPaddockSelect.Text = "Select"
        '
        'TabItem_Grain
        '
        Me.TabItem_Grain.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Grain.Name = "TabItem_Grain"
        Me.TabItem_Grain.Text = "Add/Modify Lab Test Data"
        '
        'error_detail
        '
        Me.error_detail.ContainerControl = Me
        '
        'tooltipCotton
        '
        Me.tooltipCotton.AutoPopDelay = 5000
        Me.tooltipCotton.InitialDelay = 0
        Me.tooltipCotton.ReshowDelay = 0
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
        Me.ExplorerBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.ExplorerBar.GroupImages = Nothing
        Me.ExplorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions})
        Me.ExplorerBar.Images = Nothing
        Me.ExplorerBar.Location = New System.Drawing.Point(614, 0)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(125, 346)
        Me.ExplorerBar.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ExplorerBar.TabIndex = 37
        Me.ExplorerBar.Text = "ExplorerBar1"
        Me.ExplorerBar.ThemeAware = True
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
        Me.ebgActions.BackStyle.Class = ""
        Me.ebgActions.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgActions.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgActions.Expanded = True
        Me.ebgActions.Name = "ebgActions"
        Me.ebgActions.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ebgActions.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnItemSave, Me.btnItemClose})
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
        'btnItemSave
        '
        Me.btnItemSave.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnItemSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnItemSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnItemSave.HotFontUnderline = True
        Me.btnItemSave.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnItemSave.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btnItemSave.Icon = CType(resources.GetObject("btnItemSave.Icon"), System.Drawing.Icon)
        Me.btnItemSave.Name = "btnItemSave"
        Me.btnItemSave.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnItemSave.Text = "Save Changes"
        '
        'btnItemClose
        '
        Me.btnItemClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnItemClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnItemClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnItemClose.HotFontUnderline = True
        Me.btnItemClose.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnItemClose.Icon = CType(resources.GetObject("btnItemClose.Icon"), System.Drawing.Icon)
        Me.btnItemClose.Name = "btnItemClose"
        Me.btnItemClose.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnItemClose.Text = "Close"
        '
        'frmDetailSample
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(739, 346)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Controls.Add(Me.tab_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDetailSample"
        Me.Text = "Sample Detail"
        CType(Me.tab_Main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Main.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.group_Evaluation.ResumeLayout(False)
        Me.group_Evaluation.PerformLayout()
        CType(Me.date_SamplingDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_GrainSample.ResumeLayout(False)
        Me.group_GrainSample.PerformLayout()
        CType(Me.error_detail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tab_Main As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents group_Evaluation As System.Windows.Forms.GroupBox
    Friend WithEvents group_GrainSample As System.Windows.Forms.GroupBox
    Friend WithEvents TabItem_Grain As DevComponents.DotNetBar.TabItem
    Friend WithEvents error_detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents tooltipCotton As System.Windows.Forms.ToolTip
    Friend WithEvents combo_growingSeason As System.Windows.Forms.ComboBox
    Friend WithEvents text_Barcode As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents text_DepthTo As System.Windows.Forms.TextBox
    Friend WithEvents text_DepthFrom As System.Windows.Forms.TextBox
    Friend WithEvents date_SamplingDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents Label_GrainPlantingDate As System.Windows.Forms.Label
    Friend WithEvents label_GrainTargetProtein As System.Windows.Forms.Label
    Friend WithEvents label_GrainTargetYield As System.Windows.Forms.Label
    Friend WithEvents button_FarmPaddockAdd As System.Windows.Forms.Button
    Friend WithEvents label_Paddock As System.Windows.Forms.Label
    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents label_Farm As System.Windows.Forms.Label
    Friend WithEvents text_Organisation As System.Windows.Forms.TextBox
    Friend WithEvents label_Organisation As System.Windows.Forms.Label
    Friend WithEvents button_FarmPaddockSelect As System.Windows.Forms.Button
    Friend WithEvents text_Longitude As System.Windows.Forms.TextBox
    Friend WithEvents text_Latitude As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents combo_Product As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents text_Evaluation As System.Windows.Forms.TextBox
    Friend WithEvents label_Evaluation As System.Windows.Forms.Label
    Friend WithEvents button_EvaluationSelect As System.Windows.Forms.Button
    Friend WithEvents ExplorerBar As DevComponents.DotNetBar.ExplorerBar
    Friend WithEvents ebgActions As DevComponents.DotNetBar.ExplorerBarGroupItem
    Friend WithEvents btnItemSave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnItemClose As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents combo_growingYear As System.Windows.Forms.ComboBox
    Friend WithEvents combo_Paddock As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
