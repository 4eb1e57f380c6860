Partial Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailLabTestPrelogged4))
        Me.error_Detail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.btnXNewPO = New DevComponents.DotNetBar.ButtonX
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboLaboratory = New System.Windows.Forms.ComboBox
        Me.txtPurchaseOrderNo = New System.Windows.Forms.TextBox
        Me.lblPO = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnXDelete = New DevComponents.DotNetBar.ButtonX
        Me.btnXAddBarcode = New DevComponents.DotNetBar.ButtonX
        Me.grid_Samples = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnXExit = New DevComponents.DotNetBar.ButtonX
        Me.btnXPrintSOF = New DevComponents.DotNetBar.ButtonX
        Me.btnSOFOnly = New DevComponents.DotNetBar.ButtonItem
        Me.btnXSaveOrder = New DevComponents.DotNetBar.ButtonX
        Me.btnXSaveBarcode = New DevComponents.DotNetBar.ButtonX
        Me.SuperTabControl1 = New DevComponents.DotNetBar.SuperTabControl
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.dteSampleDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.lblSampleDate = New System.Windows.Forms.Label
        Me.cboPaddock = New System.Windows.Forms.ComboBox
        Me.lblPaddock = New System.Windows.Forms.Label
        Me.cboFarm = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.cboTradingName = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.grpBSoil = New System.Windows.Forms.GroupBox
        Me.cboSurfaceBarcode = New System.Windows.Forms.ComboBox
        Me.lblSurface = New System.Windows.Forms.Label
        Me.radDeep = New System.Windows.Forms.RadioButton
        Me.radSurface = New System.Windows.Forms.RadioButton
        Me.Label26 = New System.Windows.Forms.Label
        Me.cboProduct = New System.Windows.Forms.ComboBox
        Me.lblProduct = New System.Windows.Forms.Label
        Me.txtBarcode = New System.Windows.Forms.TextBox
        Me.lblBarcode = New System.Windows.Forms.Label
        Me.SuperTabItem1 = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.cboEvaluation = New C1.Win.C1List.C1Combo
        Me.btnXEvalParam = New DevComponents.DotNetBar.ButtonX
        Me.txtCropInfo = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.grpSoilDepth = New System.Windows.Forms.GroupBox
        Me.txtBulkDensity = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtDepthTo = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtDepthFrom = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboSeason = New System.Windows.Forms.ComboBox
        Me.txtSeasonYear = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.text_EastingNorthingZone = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.text_Grid = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.text_Datum = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.text_Format = New System.Windows.Forms.TextBox
        Me.lbl_LongitudeGPS = New System.Windows.Forms.Label
        Me.text_LongitudeGPS = New System.Windows.Forms.TextBox
        Me.text_LatitudeGPS = New System.Windows.Forms.TextBox
        Me.lbl_LatitudeGPS = New System.Windows.Forms.Label
        Me.SuperTabItem2 = New DevComponents.DotNetBar.SuperTabItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblSummary = New System.Windows.Forms.Label
        Me.c1LEval = New C1.Win.C1List.C1List
        Me.btnXSaveAddNew = New DevComponents.DotNetBar.ButtonX
        Me.btnXCancel = New DevComponents.DotNetBar.ButtonX
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grid_Samples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControl1.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.dteSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBSoil.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.cboEvaluation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSoilDepth.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.c1LEval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'error_Detail
        '
        Me.error_Detail.ContainerControl = Me
        Me.error_Detail.DataMember = ""
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox7.Controls.Add(Me.btnXNewPO)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.cboLaboratory)
        Me.GroupBox7.Controls.Add(Me.txtPurchaseOrderNo)
        Me.GroupBox7.Controls.Add(Me.lblPO)
        Me.GroupBox7.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(400, 130)
        Me.GroupBox7.TabIndex = 38
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Purchase Order Detail"
        '
        'btnXNewPO
        '
        Me.btnXNewPO.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXNewPO.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXNewPO.Image = My.Resources.Resources.add_icon
        Me.btnXNewPO.Location = New System.Drawing.Point(347, 34)
        Me.btnXNewPO.Name = "btnXNewPO"
        Me.btnXNewPO.Size = New System.Drawing.Size(32, 23)
        Me.btnXNewPO.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXNewPO.TabIndex = 32
        Me.btnXNewPO.ThemeAware = True
        Me.btnXNewPO.Tooltip = "Add New PO"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(13, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 20)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Laboratory"
        '
        'cboLaboratory
        '
        Me.cboLaboratory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLaboratory.ItemHeight = 13
        Me.cboLaboratory.Location = New System.Drawing.Point(122, 61)
        Me.cboLaboratory.Name = "cboLaboratory"
        Me.cboLaboratory.Size = New System.Drawing.Size(256, 21)
        Me.cboLaboratory.TabIndex = 28
        '
        'txtPurchaseOrderNo
        '
        Me.txtPurchaseOrderNo.Location = New System.Drawing.Point(122, 36)
        Me.txtPurchaseOrderNo.Name = "txtPurchaseOrderNo"
        Me.txtPurchaseOrderNo.Size = New System.Drawing.Size(218, 20)
        Me.txtPurchaseOrderNo.TabIndex = 27
        '
        'lblPO
        '
        Me.lblPO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPO.Location = New System.Drawing.Point(13, 36)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(104, 20)
        Me.lblPO.TabIndex = 30
        Me.lblPO.Text = "Purchase Order No."
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox5.Controls.Add(Me.btnXDelete)
        Me.GroupBox5.Controls.Add(Me.btnXAddBarcode)
        Me.GroupBox5.Controls.Add(Me.grid_Samples)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(15, 148)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(761, 505)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Barcodes"
        '
        'btnXDelete
        '
        Me.btnXDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXDelete.Image = My.Resources.Resources.trash__delete__16x16
        Me.btnXDelete.Location = New System.Drawing.Point(604, 20)
        Me.btnXDelete.Name = "btnXDelete"
        Me.btnXDelete.Size = New System.Drawing.Size(149, 23)
        Me.btnXDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXDelete.TabIndex = 26
        Me.btnXDelete.Text = "Delete Selected"
        Me.btnXDelete.ThemeAware = True
        '
        'btnXAddBarcode
        '
        Me.btnXAddBarcode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXAddBarcode.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXAddBarcode.Image = My.Resources.Resources.add_icon
        Me.btnXAddBarcode.Location = New System.Drawing.Point(448, 20)
        Me.btnXAddBarcode.Name = "btnXAddBarcode"
        Me.btnXAddBarcode.Size = New System.Drawing.Size(149, 23)
        Me.btnXAddBarcode.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXAddBarcode.TabIndex = 25
        Me.btnXAddBarcode.Text = "Add Barcode"
        Me.btnXAddBarcode.ThemeAware = True
        '
        'grid_Samples
        '
        Me.grid_Samples.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_Samples.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_Samples.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_Samples.ColumnInfo = resources.GetString("grid_Samples.ColumnInfo")
        Me.grid_Samples.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grid_Samples.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.grid_Samples.Location = New System.Drawing.Point(6, 49)
        Me.grid_Samples.Name = "grid_Samples"
        Me.grid_Samples.Rows.Count = 25
        Me.grid_Samples.Rows.DefaultSize = 17
        Me.grid_Samples.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grid_Samples.ShowCursor = True
        Me.grid_Samples.ShowSort = False
        Me.grid_Samples.Size = New System.Drawing.Size(749, 445)
        Me.grid_Samples.StyleInfo = resources.GetString("grid_Samples.StyleInfo")
        Me.grid_Samples.TabIndex = 24
        Me.grid_Samples.Tree.Column = 0
        Me.grid_Samples.Tree.Indent = 15
        Me.grid_Samples.Tree.LineColor = System.Drawing.Color.DarkGreen
        Me.grid_Samples.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Lines
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnXExit)
        Me.GroupBox6.Controls.Add(Me.btnXPrintSOF)
        Me.GroupBox6.Controls.Add(Me.btnXSaveOrder)
        Me.GroupBox6.Location = New System.Drawing.Point(868, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(322, 130)
        Me.GroupBox6.TabIndex = 42
        Me.GroupBox6.TabStop = False
        '
        'btnXExit
        '
        Me.btnXExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXExit.BackColor = System.Drawing.Color.White
        Me.btnXExit.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnXExit.Image = My.Resources.Resources.exit_from_flvplayer4free
        Me.btnXExit.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXExit.ImageTextSpacing = 2
        Me.btnXExit.Location = New System.Drawing.Point(216, 21)
        Me.btnXExit.Name = "btnXExit"
        Me.btnXExit.Size = New System.Drawing.Size(93, 89)
        Me.btnXExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXExit.TabIndex = 2
        Me.btnXExit.ThemeAware = True
        '
        'btnXPrintSOF
        '
        Me.btnXPrintSOF.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXPrintSOF.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnXPrintSOF.Image = My.Resources.Resources.print
        Me.btnXPrintSOF.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXPrintSOF.ImageTextSpacing = 2
        Me.btnXPrintSOF.Location = New System.Drawing.Point(113, 21)
        Me.btnXPrintSOF.Name = "btnXPrintSOF"
        Me.btnXPrintSOF.Size = New System.Drawing.Size(93, 89)
        Me.btnXPrintSOF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXPrintSOF.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSOFOnly})
        Me.btnXPrintSOF.TabIndex = 1
        Me.btnXPrintSOF.ThemeAware = True
        Me.btnXPrintSOF.Tooltip = "Print Sample Order Form and Sample Information Form"
        '
        'btnSOFOnly
        '
        Me.btnSOFOnly.Image = My.Resources.Resources.pdf_icon_new
        Me.btnSOFOnly.Name = "btnSOFOnly"
        Me.btnSOFOnly.Text = "Print Sample Order Form Only"
        Me.btnSOFOnly.ThemeAware = True
        '
        'btnXSaveOrder
        '
        Me.btnXSaveOrder.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSaveOrder.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnXSaveOrder.Image = My.Resources.Resources._48_save
        Me.btnXSaveOrder.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnXSaveOrder.ImageTextSpacing = 2
        Me.btnXSaveOrder.Location = New System.Drawing.Point(10, 20)
        Me.btnXSaveOrder.Name = "btnXSaveOrder"
        Me.btnXSaveOrder.Size = New System.Drawing.Size(93, 89)
        Me.btnXSaveOrder.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXSaveOrder.TabIndex = 0
        Me.btnXSaveOrder.ThemeAware = True
        '
        'btnXSaveBarcode
        '
        Me.btnXSaveBarcode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSaveBarcode.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXSaveBarcode.Enabled = False
        Me.btnXSaveBarcode.Image = My.Resources.Resources.save_icon
        Me.btnXSaveBarcode.Location = New System.Drawing.Point(790, 619)
        Me.btnXSaveBarcode.Name = "btnXSaveBarcode"
        Me.btnXSaveBarcode.Size = New System.Drawing.Size(171, 23)
        Me.btnXSaveBarcode.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXSaveBarcode.TabIndex = 45
        Me.btnXSaveBarcode.Text = "Save Barcode to Order"
        Me.btnXSaveBarcode.ThemeAware = True
        '
        'SuperTabControl1
        '
        '
        '
        '
        Me.SuperTabControl1.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.SuperTabControl1.ControlBox.MenuBox.Name = ""
        Me.SuperTabControl1.ControlBox.Name = ""
        Me.SuperTabControl1.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabControl1.ControlBox.MenuBox, Me.SuperTabControl1.ControlBox.CloseBox})
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel1)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel2)
        Me.SuperTabControl1.Enabled = False
        Me.SuperTabControl1.Location = New System.Drawing.Point(782, 153)
        Me.SuperTabControl1.Name = "SuperTabControl1"
        Me.SuperTabControl1.ReorderTabsEnabled = True
        Me.SuperTabControl1.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SuperTabControl1.SelectedTabIndex = 0
        Me.SuperTabControl1.Size = New System.Drawing.Size(473, 456)
        Me.SuperTabControl1.TabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTabControl1.TabIndex = 46
        Me.SuperTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem1, Me.SuperTabItem2})
        Me.SuperTabControl1.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.VisualStudio2008Dock
        Me.SuperTabControl1.Text = "SuperTabControl1"
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.GroupBox9)
        Me.SuperTabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.Size = New System.Drawing.Size(473, 431)
        Me.SuperTabControlPanel1.TabIndex = 1
        Me.SuperTabControlPanel1.TabItem = Me.SuperTabItem1
        Me.SuperTabControlPanel1.ThemeAware = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.dteSampleDate)
        Me.GroupBox9.Controls.Add(Me.lblSampleDate)
        Me.GroupBox9.Controls.Add(Me.cboPaddock)
        Me.GroupBox9.Controls.Add(Me.lblPaddock)
        Me.GroupBox9.Controls.Add(Me.cboFarm)
        Me.GroupBox9.Controls.Add(Me.Label23)
        Me.GroupBox9.Controls.Add(Me.cboTradingName)
        Me.GroupBox9.Controls.Add(Me.Label24)
        Me.GroupBox9.Controls.Add(Me.grpBSoil)
        Me.GroupBox9.Controls.Add(Me.cboProduct)
        Me.GroupBox9.Controls.Add(Me.lblProduct)
        Me.GroupBox9.Controls.Add(Me.txtBarcode)
        Me.GroupBox9.Controls.Add(Me.lblBarcode)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox9.Location = New System.Drawing.Point(13, 17)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(440, 372)
        Me.GroupBox9.TabIndex = 12
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Barcode Details"
        '
        'dteSampleDate
        '
        Me.dteSampleDate.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dteSampleDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dteSampleDate.ButtonClear.Visible = True
        '
        '
        '
        Me.dteSampleDate.ButtonDropDown.Visible = True
        Me.dteSampleDate.Location = New System.Drawing.Point(102, 178)
        '
        '
        '
        Me.dteSampleDate.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dteSampleDate.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dteSampleDate.MonthCalendar.BackgroundStyle.Class = ""
        Me.dteSampleDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dteSampleDate.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dteSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dteSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dteSampleDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dteSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.[Single]
        Me.dteSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.dteSampleDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dteSampleDate.MonthCalendar.CommandsBackgroundStyle.Class = ""
        Me.dteSampleDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dteSampleDate.MonthCalendar.DisplayMonth = New Date(2009, 11, 1, 0, 0, 0, 0)
        Me.dteSampleDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dteSampleDate.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dteSampleDate.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dteSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dteSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dteSampleDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dteSampleDate.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.dteSampleDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dteSampleDate.MonthCalendar.TodayButtonVisible = True
        Me.dteSampleDate.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dteSampleDate.Name = "dteSampleDate"
        Me.dteSampleDate.Size = New System.Drawing.Size(132, 20)
        Me.dteSampleDate.TabIndex = 42
        '
        'lblSampleDate
        '
        Me.lblSampleDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSampleDate.Location = New System.Drawing.Point(14, 179)
        Me.lblSampleDate.Name = "lblSampleDate"
        Me.lblSampleDate.Size = New System.Drawing.Size(68, 20)
        Me.lblSampleDate.TabIndex = 43
        Me.lblSampleDate.Text = "Sample Date"
        '
        'cboPaddock
        '
        Me.cboPaddock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaddock.ItemHeight = 13
        Me.cboPaddock.Location = New System.Drawing.Point(102, 149)
        Me.cboPaddock.Name = "cboPaddock"
        Me.cboPaddock.Size = New System.Drawing.Size(247, 21)
        Me.cboPaddock.TabIndex = 41
        '
        'lblPaddock
        '
        Me.lblPaddock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaddock.Location = New System.Drawing.Point(14, 153)
        Me.lblPaddock.Name = "lblPaddock"
        Me.lblPaddock.Size = New System.Drawing.Size(64, 24)
        Me.lblPaddock.TabIndex = 40
        Me.lblPaddock.Text = "Paddock"
        '
        'cboFarm
        '
        Me.cboFarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFarm.ItemHeight = 13
        Me.cboFarm.Location = New System.Drawing.Point(102, 120)
        Me.cboFarm.Name = "cboFarm"
        Me.cboFarm.Size = New System.Drawing.Size(247, 21)
        Me.cboFarm.TabIndex = 39
        '
        'Label23
        '
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.Location = New System.Drawing.Point(14, 123)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 24)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "Farm"
        '
        'cboTradingName
        '
        Me.cboTradingName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTradingName.ItemHeight = 13
        Me.cboTradingName.Location = New System.Drawing.Point(102, 91)
        Me.cboTradingName.Name = "cboTradingName"
        Me.cboTradingName.Size = New System.Drawing.Size(247, 21)
        Me.cboTradingName.TabIndex = 37
        '
        'Label24
        '
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label24.Location = New System.Drawing.Point(14, 96)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(78, 24)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "Trading Name"
        '
        'grpBSoil
        '
        Me.grpBSoil.Controls.Add(Me.cboSurfaceBarcode)
        Me.grpBSoil.Controls.Add(Me.lblSurface)
        Me.grpBSoil.Controls.Add(Me.radDeep)
        Me.grpBSoil.Controls.Add(Me.radSurface)
        Me.grpBSoil.Controls.Add(Me.Label26)
        Me.grpBSoil.Location = New System.Drawing.Point(17, 217)
        Me.grpBSoil.Name = "grpBSoil"
        Me.grpBSoil.Size = New System.Drawing.Size(242, 125)
        Me.grpBSoil.TabIndex = 35
        Me.grpBSoil.TabStop = False
        '
        'cboSurfaceBarcode
        '
        Me.cboSurfaceBarcode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSurfaceBarcode.ItemHeight = 13
        Me.cboSurfaceBarcode.Location = New System.Drawing.Point(63, 91)
        Me.cboSurfaceBarcode.Name = "cboSurfaceBarcode"
        Me.cboSurfaceBarcode.Size = New System.Drawing.Size(151, 21)
        Me.cboSurfaceBarcode.TabIndex = 39
        '
        'lblSurface
        '
        Me.lblSurface.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSurface.Location = New System.Drawing.Point(65, 73)
        Me.lblSurface.Name = "lblSurface"
        Me.lblSurface.Size = New System.Drawing.Size(106, 24)
        Me.lblSurface.TabIndex = 38
        Me.lblSurface.Text = "Surface Barcode No"
        '
        'radDeep
        '
        Me.radDeep.AutoSize = True
        Me.radDeep.Location = New System.Drawing.Point(63, 48)
        Me.radDeep.Name = "radDeep"
        Me.radDeep.Size = New System.Drawing.Size(51, 17)
        Me.radDeep.TabIndex = 37
        Me.radDeep.TabStop = True
        Me.radDeep.Text = "Deep"
        Me.radDeep.UseVisualStyleBackColor = True
        '
        'radSurface
        '
        Me.radSurface.AutoSize = True
        Me.radSurface.Location = New System.Drawing.Point(63, 24)
        Me.radSurface.Name = "radSurface"
        Me.radSurface.Size = New System.Drawing.Size(62, 17)
        Me.radSurface.TabIndex = 36
        Me.radSurface.TabStop = True
        Me.radSurface.Text = "Surface"
        Me.radSurface.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(17, 23)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 24)
        Me.Label26.TabIndex = 35
        Me.Label26.Text = "Type"
        '
        'cboProduct
        '
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.ItemHeight = 13
        Me.cboProduct.Location = New System.Drawing.Point(101, 62)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(151, 21)
        Me.cboProduct.TabIndex = 29
        '
        'lblProduct
        '
        Me.lblProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProduct.Location = New System.Drawing.Point(14, 68)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(64, 24)
        Me.lblProduct.TabIndex = 21
        Me.lblProduct.Text = "Product"
        '
        'txtBarcode
        '
        Me.txtBarcode.Location = New System.Drawing.Point(101, 34)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(151, 20)
        Me.txtBarcode.TabIndex = 20
        '
        'lblBarcode
        '
        Me.lblBarcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBarcode.Location = New System.Drawing.Point(14, 37)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(64, 24)
        Me.lblBarcode.TabIndex = 18
        Me.lblBarcode.Text = "Barcode No"
        '
        'SuperTabItem1
        '
        Me.SuperTabItem1.AttachedControl = Me.SuperTabControlPanel1
        Me.SuperTabItem1.GlobalItem = False
        Me.SuperTabItem1.Name = "SuperTabItem1"
        Me.SuperTabItem1.Text = "Required Data"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox8)
        Me.SuperTabControlPanel2.Controls.Add(Me.grpSoilDepth)
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox1)
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox12)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(0, 0)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(473, 456)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.SuperTabItem2
        Me.SuperTabControlPanel2.ThemeAware = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cboEvaluation)
        Me.GroupBox8.Controls.Add(Me.btnXEvalParam)
        Me.GroupBox8.Controls.Add(Me.txtCropInfo)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.txtDescription)
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Controls.Add(Me.Label16)
        Me.GroupBox8.Location = New System.Drawing.Point(14, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(445, 130)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "General"
        '
        'cboEvaluation
        '
        Me.cboEvaluation.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cboEvaluation.AutoCompletion = True
        Me.cboEvaluation.AutoDropDown = True
        Me.cboEvaluation.Caption = ""
        Me.cboEvaluation.CaptionHeight = 17
        Me.cboEvaluation.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboEvaluation.ColumnCaptionHeight = 17
        Me.cboEvaluation.ColumnFooterHeight = 17
        Me.cboEvaluation.ContentHeight = 15
        Me.cboEvaluation.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cboEvaluation.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cboEvaluation.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEvaluation.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEvaluation.EditorHeight = 15
        Me.cboEvaluation.Images.Add(CType(resources.GetObject("cboEvaluation.Images"), System.Drawing.Image))
        Me.cboEvaluation.ItemHeight = 15
        Me.cboEvaluation.Location = New System.Drawing.Point(71, 17)
        Me.cboEvaluation.MatchEntryTimeout = CType(2000, Long)
        Me.cboEvaluation.MaxDropDownItems = CType(10, Short)
        Me.cboEvaluation.MaxLength = 32767
        Me.cboEvaluation.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cboEvaluation.Name = "cboEvaluation"
        Me.cboEvaluation.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboEvaluation.Size = New System.Drawing.Size(368, 21)
        Me.cboEvaluation.TabIndex = 1
        Me.cboEvaluation.PropBag = resources.GetString("cboEvaluation.PropBag")
        '
        'btnXEvalParam
        '
        Me.btnXEvalParam.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXEvalParam.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXEvalParam.Image = My.Resources.Resources.Configure
        Me.btnXEvalParam.Location = New System.Drawing.Point(70, 44)
        Me.btnXEvalParam.Name = "btnXEvalParam"
        Me.btnXEvalParam.Size = New System.Drawing.Size(191, 23)
        Me.btnXEvalParam.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXEvalParam.TabIndex = 45
        Me.btnXEvalParam.Text = "Set Evaluation Parameters"
        Me.btnXEvalParam.ThemeAware = True
        '
        'txtCropInfo
        '
        Me.txtCropInfo.Location = New System.Drawing.Point(71, 96)
        Me.txtCropInfo.Name = "txtCropInfo"
        Me.txtCropInfo.Size = New System.Drawing.Size(368, 20)
        Me.txtCropInfo.TabIndex = 43
        '
        'Label14
        '
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(7, 97)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 20)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "Crop Info"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(71, 70)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(368, 20)
        Me.txtDescription.TabIndex = 41
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(7, 71)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 20)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Description"
        '
        'Label16
        '
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(8, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 20)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "Evaluation"
        '
        'grpSoilDepth
        '
        Me.grpSoilDepth.Controls.Add(Me.txtBulkDensity)
        Me.grpSoilDepth.Controls.Add(Me.Label29)
        Me.grpSoilDepth.Controls.Add(Me.txtDepthTo)
        Me.grpSoilDepth.Controls.Add(Me.Label30)
        Me.grpSoilDepth.Controls.Add(Me.txtDepthFrom)
        Me.grpSoilDepth.Controls.Add(Me.Label31)
        Me.grpSoilDepth.Location = New System.Drawing.Point(14, 142)
        Me.grpSoilDepth.Name = "grpSoilDepth"
        Me.grpSoilDepth.Size = New System.Drawing.Size(139, 97)
        Me.grpSoilDepth.TabIndex = 3
        Me.grpSoilDepth.TabStop = False
        Me.grpSoilDepth.Text = "Soil"
        '
        'txtBulkDensity
        '
        Me.txtBulkDensity.Location = New System.Drawing.Point(81, 68)
        Me.txtBulkDensity.Name = "txtBulkDensity"
        Me.txtBulkDensity.Size = New System.Drawing.Size(50, 20)
        Me.txtBulkDensity.TabIndex = 39
        '
        'Label29
        '
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label29.Location = New System.Drawing.Point(8, 71)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(67, 20)
        Me.Label29.TabIndex = 38
        Me.Label29.Text = "Bulk Density"
        '
        'txtDepthTo
        '
        Me.txtDepthTo.Location = New System.Drawing.Point(81, 42)
        Me.txtDepthTo.Name = "txtDepthTo"
        Me.txtDepthTo.Size = New System.Drawing.Size(50, 20)
        Me.txtDepthTo.TabIndex = 37
        '
        'Label30
        '
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label30.Location = New System.Drawing.Point(8, 45)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(67, 20)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Depth To"
        '
        'txtDepthFrom
        '
        Me.txtDepthFrom.Location = New System.Drawing.Point(81, 16)
        Me.txtDepthFrom.Name = "txtDepthFrom"
        Me.txtDepthFrom.Size = New System.Drawing.Size(50, 20)
        Me.txtDepthFrom.TabIndex = 35
        '
        'Label31
        '
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label31.Location = New System.Drawing.Point(8, 19)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(67, 20)
        Me.Label31.TabIndex = 34
        Me.Label31.Text = "Depth From"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboSeason)
        Me.GroupBox1.Controls.Add(Me.txtSeasonYear)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(158, 142)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(301, 97)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Growing Season"
        '
        'cboSeason
        '
        Me.cboSeason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeason.ItemHeight = 13
        Me.cboSeason.Location = New System.Drawing.Point(77, 28)
        Me.cboSeason.Name = "cboSeason"
        Me.cboSeason.Size = New System.Drawing.Size(117, 21)
        Me.cboSeason.TabIndex = 41
        '
        'txtSeasonYear
        '
        Me.txtSeasonYear.Location = New System.Drawing.Point(77, 55)
        Me.txtSeasonYear.Name = "txtSeasonYear"
        Me.txtSeasonYear.Size = New System.Drawing.Size(117, 20)
        Me.txtSeasonYear.TabIndex = 37
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(37, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 20)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Year"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(35, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 20)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Season"
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.Label32)
        Me.GroupBox12.Controls.Add(Me.text_EastingNorthingZone)
        Me.GroupBox12.Controls.Add(Me.Label33)
        Me.GroupBox12.Controls.Add(Me.text_Grid)
        Me.GroupBox12.Controls.Add(Me.Label34)
        Me.GroupBox12.Controls.Add(Me.text_Datum)
        Me.GroupBox12.Controls.Add(Me.Label35)
        Me.GroupBox12.Controls.Add(Me.text_Format)
        Me.GroupBox12.Controls.Add(Me.lbl_LongitudeGPS)
        Me.GroupBox12.Controls.Add(Me.text_LongitudeGPS)
        Me.GroupBox12.Controls.Add(Me.text_LatitudeGPS)
        Me.GroupBox12.Controls.Add(Me.lbl_LatitudeGPS)
        Me.GroupBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox12.Location = New System.Drawing.Point(15, 243)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(444, 175)
        Me.GroupBox12.TabIndex = 9
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "GPS Coordinates"
        '
        'Label32
        '
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.Location = New System.Drawing.Point(8, 144)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(47, 24)
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "Zone"
        '
        'text_EastingNorthingZone
        '
        Me.text_EastingNorthingZone.BackColor = System.Drawing.SystemColors.Control
        Me.text_EastingNorthingZone.Enabled = False
        Me.text_EastingNorthingZone.Location = New System.Drawing.Point(80, 144)
        Me.text_EastingNorthingZone.MaxLength = 20
        Me.text_EastingNorthingZone.Name = "text_EastingNorthingZone"
        Me.text_EastingNorthingZone.Size = New System.Drawing.Size(128, 20)
        Me.text_EastingNorthingZone.TabIndex = 10
        '
        'Label33
        '
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.Location = New System.Drawing.Point(8, 72)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 24)
        Me.Label33.TabIndex = 28
        Me.Label33.Text = "Grid"
        '
        'text_Grid
        '
        Me.text_Grid.Enabled = False
        Me.text_Grid.Location = New System.Drawing.Point(80, 72)
        Me.text_Grid.MaxLength = 20
        Me.text_Grid.Name = "text_Grid"
        Me.text_Grid.ReadOnly = True
        Me.text_Grid.Size = New System.Drawing.Size(128, 20)
        Me.text_Grid.TabIndex = 29
        Me.text_Grid.TabStop = False
        '
        'Label34
        '
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.Location = New System.Drawing.Point(8, 48)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 24)
        Me.Label34.TabIndex = 26
        Me.Label34.Text = "Datum"
        '
        'text_Datum
        '
        Me.text_Datum.Enabled = False
        Me.text_Datum.Location = New System.Drawing.Point(80, 48)
        Me.text_Datum.MaxLength = 20
        Me.text_Datum.Name = "text_Datum"
        Me.text_Datum.ReadOnly = True
        Me.text_Datum.Size = New System.Drawing.Size(128, 20)
        Me.text_Datum.TabIndex = 27
        Me.text_Datum.TabStop = False
        '
        'Label35
        '
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label35.Location = New System.Drawing.Point(8, 24)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(46, 24)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = "Format"
        '
        'text_Format
        '
        Me.text_Format.Enabled = False
        Me.text_Format.Location = New System.Drawing.Point(80, 24)
        Me.text_Format.MaxLength = 20
        Me.text_Format.Name = "text_Format"
        Me.text_Format.ReadOnly = True
        Me.text_Format.Size = New System.Drawing.Size(128, 20)
        Me.text_Format.TabIndex = 25
        Me.text_Format.TabStop = False
        '
        'lbl_LongitudeGPS
        '
        Me.lbl_LongitudeGPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_LongitudeGPS.Location = New System.Drawing.Point(8, 120)
        Me.lbl_LongitudeGPS.Name = "lbl_LongitudeGPS"
        Me.lbl_LongitudeGPS.Size = New System.Drawing.Size(46, 24)
        Me.lbl_LongitudeGPS.TabIndex = 23
        Me.lbl_LongitudeGPS.Text = "Longitude"
        '
        'text_LongitudeGPS
        '
        Me.text_LongitudeGPS.Location = New System.Drawing.Point(80, 120)
        Me.text_LongitudeGPS.Name = "text_LongitudeGPS"
        Me.text_LongitudeGPS.Size = New System.Drawing.Size(128, 20)
        Me.text_LongitudeGPS.TabIndex = 9
        '
        'text_LatitudeGPS
        '
        Me.text_LatitudeGPS.Location = New System.Drawing.Point(80, 96)
        Me.text_LatitudeGPS.Name = "text_LatitudeGPS"
        Me.text_LatitudeGPS.Size = New System.Drawing.Size(128, 20)
        Me.text_LatitudeGPS.TabIndex = 8
        '
        'lbl_LatitudeGPS
        '
        Me.lbl_LatitudeGPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_LatitudeGPS.Location = New System.Drawing.Point(8, 96)
        Me.lbl_LatitudeGPS.Name = "lbl_LatitudeGPS"
        Me.lbl_LatitudeGPS.Size = New System.Drawing.Size(41, 20)
        Me.lbl_LatitudeGPS.TabIndex = 9
        Me.lbl_LatitudeGPS.Text = "Latitude"
        '
        'SuperTabItem2
        '
        Me.SuperTabItem2.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem2.GlobalItem = False
        Me.SuperTabItem2.Name = "SuperTabItem2"
        Me.SuperTabItem2.Text = "Optional Data"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSummary)
        Me.GroupBox2.Location = New System.Drawing.Point(421, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(441, 130)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Order Summary"
        '
        'lblSummary
        '
        Me.lblSummary.AutoSize = True
        Me.lblSummary.Location = New System.Drawing.Point(17, 21)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(0, 13)
        Me.lblSummary.TabIndex = 1
        '
        'c1LEval
        '
        Me.c1LEval.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.c1LEval.AlternatingRows = True
        Me.c1LEval.Caption = "Evaluations"
        Me.c1LEval.CaptionHeight = 17
        Me.c1LEval.ColumnCaptionHeight = 17
        Me.c1LEval.ColumnFooterHeight = 17
        Me.c1LEval.DeadAreaBackColor = System.Drawing.SystemColors.ControlDark
        Me.c1LEval.Images.Add(CType(resources.GetObject("c1LEval.Images"), System.Drawing.Image))
        Me.c1LEval.ItemHeight = 15
        Me.c1LEval.Location = New System.Drawing.Point(903, 648)
        Me.c1LEval.MatchEntryTimeout = CType(2000, Long)
        Me.c1LEval.Name = "c1LEval"
        Me.c1LEval.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.c1LEval.Size = New System.Drawing.Size(273, 55)
        Me.c1LEval.TabIndex = 47
        Me.c1LEval.Text = "C1List1"
        Me.c1LEval.Visible = False
        Me.c1LEval.PropBag = resources.GetString("c1LEval.PropBag")
        '
        'btnXSaveAddNew
        '
        Me.btnXSaveAddNew.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSaveAddNew.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXSaveAddNew.Enabled = False
        Me.btnXSaveAddNew.Image = My.Resources.Resources.save_icon
        Me.btnXSaveAddNew.Location = New System.Drawing.Point(967, 619)
        Me.btnXSaveAddNew.Name = "btnXSaveAddNew"
        Me.btnXSaveAddNew.Size = New System.Drawing.Size(157, 23)
        Me.btnXSaveAddNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXSaveAddNew.TabIndex = 48
        Me.btnXSaveAddNew.Text = "Save and Add New"
        Me.btnXSaveAddNew.ThemeAware = True
        '
        'btnXCancel
        '
        Me.btnXCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnXCancel.Enabled = False
        Me.btnXCancel.Image = My.Resources.Resources.cancel_icon
        Me.btnXCancel.Location = New System.Drawing.Point(1130, 619)
        Me.btnXCancel.Name = "btnXCancel"
        Me.btnXCancel.Size = New System.Drawing.Size(129, 23)
        Me.btnXCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnXCancel.TabIndex = 49
        Me.btnXCancel.Text = "Cancel"
        Me.btnXCancel.ThemeAware = True
        '
        'frmDetailLabTestPrelogged4
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(1271, 687)
        Me.Controls.Add(Me.btnXCancel)
        Me.Controls.Add(Me.btnXSaveAddNew)
        Me.Controls.Add(Me.c1LEval)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnXSaveBarcode)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.SuperTabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDetailLabTestPrelogged4"
        Me.ShowInTaskbar = False
        Me.Text = "Sample Order"
        CType(Me.error_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grid_Samples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControl1.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.dteSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBSoil.ResumeLayout(False)
        Me.grpBSoil.PerformLayout()
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.cboEvaluation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSoilDepth.ResumeLayout(False)
        Me.grpSoilDepth.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.c1LEval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
