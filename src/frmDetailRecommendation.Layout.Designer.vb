Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailRecommendation))
        Me.txtRecommendationName = New System.Windows.Forms.TextBox
        Me.lblRecommendationName = New System.Windows.Forms.Label
        Me.erpDetail = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.splEvaluationComments = New System.Windows.Forms.Splitter
        Me.grdEvaluationAnalyte = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.splEvaluation = New System.Windows.Forms.Splitter
        Me.grdEvaluationDetail = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblRecommendationComments = New System.Windows.Forms.Label
        Me.splRecommendationComments = New System.Windows.Forms.Splitter
        Me.grdRecommendationFertilizer = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.splRecommendation = New System.Windows.Forms.Splitter
        Me.grdRecommendationNutrient = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.splRecommendationSummary = New System.Windows.Forms.Splitter
        Me.grdRecommendationSummary = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.gbxStatus = New System.Windows.Forms.GroupBox
        Me.txtCurrentStatus = New System.Windows.Forms.TextBox
        Me.cmdChangeStatus = New System.Windows.Forms.Button
        Me.lblCurrentStatus = New System.Windows.Forms.Label
        Me.gbxReports = New System.Windows.Forms.GroupBox
        Me.ctlReportParameters = New SoilMate.ctlReportParameters
        Me.barReports = New DevComponents.DotNetBar.Bar
        Me.btnPrintPreview = New DevComponents.DotNetBar.ButtonItem
        Me.btnPrint = New DevComponents.DotNetBar.ButtonItem
        Me.btnPDF = New DevComponents.DotNetBar.ButtonItem
        Me.btnEmail = New DevComponents.DotNetBar.ButtonItem
        Me.btnOptions = New DevComponents.DotNetBar.ButtonItem
        Me.btnDefault = New DevComponents.DotNetBar.ButtonItem
        Me.Button_UserDefault = New DevComponents.DotNetBar.ButtonItem
        Me.button_SaveUserDefault = New DevComponents.DotNetBar.ButtonItem
        Me.label_ReportType = New DevComponents.DotNetBar.LabelItem
        Me.combo_ReportType = New DevComponents.DotNetBar.ComboBoxItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.grdActualFertilizer = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.splitterMain = New System.Windows.Forms.Splitter
        Me.explorerBar = New DevComponents.DotNetBar.ExplorerBar
        Me.combo_cycle = New System.Windows.Forms.ComboBox
        Me.ebgActions = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.btnSave = New DevComponents.DotNetBar.ButtonItem
        Me.btnSaveAs = New DevComponents.DotNetBar.ButtonItem
        Me.btnClose = New DevComponents.DotNetBar.ButtonItem
        Me.btnSaveClose = New DevComponents.DotNetBar.ButtonItem
        Me.ebgEvaluationModels = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.btnNutrientBalanceLink = New DevComponents.DotNetBar.ButtonItem
        Me.ebgEvaluation = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.btnEvaluationStatuses = New DevComponents.DotNetBar.ButtonItem
        Me.btnEvaluationComments = New DevComponents.DotNetBar.ButtonItem
        Me.ebgFertilizer = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.btnFertilizerAdd = New DevComponents.DotNetBar.ButtonItem
        Me.btnFertilizerWizard = New DevComponents.DotNetBar.ButtonItem
        Me.btnFertilizerLastUsed = New DevComponents.DotNetBar.ButtonItem
        Me.btnFertilizerDelete = New DevComponents.DotNetBar.ButtonItem
        Me.btnMoveFertlizerUp = New DevComponents.DotNetBar.ButtonItem
        Me.btnMoveFertlizerDown = New DevComponents.DotNetBar.ButtonItem
        Me.ebgMisc = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.btnCopyBlends = New DevComponents.DotNetBar.ButtonItem
        Me.btnAssumptions = New DevComponents.DotNetBar.ButtonItem
        Me.btnBaseRecommendation = New DevComponents.DotNetBar.ButtonItem
        Me.ebgSugar = New DevComponents.DotNetBar.ExplorerBarGroupItem
        Me.cboiCropCycle = New DevComponents.DotNetBar.ComboBoxItem
        Me.chkiCopyProduct = New DevComponents.DotNetBar.CheckBoxItem
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl_Recommendation = New DevComponents.DotNetBar.TabControl
        Me.TabPanel_Evaluation = New DevComponents.DotNetBar.TabControlPanel
        Me.rtfEvaluationComments = New SoilMate.ctlDetailText
        Me.lblEvaluationComments = New System.Windows.Forms.Label
        Me.TabItem_Evaluation = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabPanel_DetailsReports = New DevComponents.DotNetBar.TabControlPanel
        Me.panel_DetailsReports = New System.Windows.Forms.Panel
        Me.TabItem_DetailsReports = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabPanel_Recommendation = New DevComponents.DotNetBar.TabControlPanel
        Me.rtfRecommendationComments = New SoilMate.ctlDetailText
        Me.TabItem_Recommendation = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabPanel_ImplementedProgram = New DevComponents.DotNetBar.TabControlPanel
        Me.rtfImplementationComments = New SoilMate.ctlDetailText
        Me.TabItem_ImplementedProgram = New DevComponents.DotNetBar.TabItem(Me.components)
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEvaluationAnalyte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEvaluationDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRecommendationFertilizer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRecommendationNutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRecommendationSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxStatus.SuspendLayout()
        Me.gbxReports.SuspendLayout()
        CType(Me.barReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdActualFertilizer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.explorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.explorerBar.SuspendLayout()
        CType(Me.TabControl_Recommendation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Recommendation.SuspendLayout()
        Me.TabPanel_Evaluation.SuspendLayout()
        Me.TabPanel_DetailsReports.SuspendLayout()
        Me.panel_DetailsReports.SuspendLayout()
        Me.TabPanel_Recommendation.SuspendLayout()
        Me.TabPanel_ImplementedProgram.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRecommendationName
        '
        Me.txtRecommendationName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRecommendationName.Location = New System.Drawing.Point(136, 8)
        Me.txtRecommendationName.MaxLength = 100
        Me.txtRecommendationName.Name = "txtRecommendationName"
        Me.txtRecommendationName.Size = New System.Drawing.Size(773, 20)
        Me.txtRecommendationName.TabIndex = 1
        '
        'lblRecommendationName
        '
        Me.lblRecommendationName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecommendationName.Location = New System.Drawing.Point(8, 8)
        Me.lblRecommendationName.Name = "lblRecommendationName"
        Me.lblRecommendationName.Size = New System.Drawing.Size(128, 20)
        Me.lblRecommendationName.TabIndex = 0
        Me.lblRecommendationName.Text = "Recommendation Name"
        Me.lblRecommendationName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'erpDetail
        '
        Me.erpDetail.ContainerControl = Me
        Me.erpDetail.DataMember = ""
        '
        'splEvaluationComments
        '
        Me.splEvaluationComments.Dock = System.Windows.Forms.DockStyle.Top
        Me.splEvaluationComments.Location = New System.Drawing.Point(1, 532)
        Me.splEvaluationComments.Name = "splEvaluationComments"
        Me.splEvaluationComments.Size = New System.Drawing.Size(916, 3)
        Me.splEvaluationComments.TabIndex = 3
        Me.splEvaluationComments.TabStop = False
        '
        'grdEvaluationAnalyte
        '
        Me.grdEvaluationAnalyte.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdEvaluationAnalyte.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdEvaluationAnalyte.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.grdEvaluationAnalyte.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdEvaluationAnalyte.Location = New System.Drawing.Point(1, 132)
        Me.grdEvaluationAnalyte.Name = "grdEvaluationAnalyte"
        Me.grdEvaluationAnalyte.Rows.DefaultSize = 18
        Me.grdEvaluationAnalyte.Size = New System.Drawing.Size(916, 400)
        Me.grdEvaluationAnalyte.StyleInfo = resources.GetString("grdEvaluationAnalyte.StyleInfo")
        Me.grdEvaluationAnalyte.TabIndex = 1
        '
        'splEvaluation
        '
        Me.splEvaluation.Dock = System.Windows.Forms.DockStyle.Top
        Me.splEvaluation.Location = New System.Drawing.Point(1, 129)
        Me.splEvaluation.Name = "splEvaluation"
        Me.splEvaluation.Size = New System.Drawing.Size(916, 3)
        Me.splEvaluation.TabIndex = 1
        Me.splEvaluation.TabStop = False
        '
        'grdEvaluationDetail
        '
        Me.grdEvaluationDetail.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdEvaluationDetail.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdEvaluationDetail.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.grdEvaluationDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdEvaluationDetail.Location = New System.Drawing.Point(1, 1)
        Me.grdEvaluationDetail.Name = "grdEvaluationDetail"
        Me.grdEvaluationDetail.Rows.Count = 7
        Me.grdEvaluationDetail.Rows.DefaultSize = 18
        Me.grdEvaluationDetail.Rows.Fixed = 0
        Me.grdEvaluationDetail.Size = New System.Drawing.Size(916, 128)
        Me.grdEvaluationDetail.StyleInfo = resources.GetString("grdEvaluationDetail.StyleInfo")
        Me.grdEvaluationDetail.TabIndex = 0
        '
        'lblRecommendationComments
        '
        Me.lblRecommendationComments.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRecommendationComments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecommendationComments.Location = New System.Drawing.Point(1, 591)
        Me.lblRecommendationComments.Name = "lblRecommendationComments"
        Me.lblRecommendationComments.Size = New System.Drawing.Size(916, 32)
        Me.lblRecommendationComments.TabIndex = 10
        Me.lblRecommendationComments.Text = "Comments"
        '
        'splRecommendationComments
        '
        Me.splRecommendationComments.Dock = System.Windows.Forms.DockStyle.Top
        Me.splRecommendationComments.Location = New System.Drawing.Point(1, 588)
        Me.splRecommendationComments.Name = "splRecommendationComments"
        Me.splRecommendationComments.Size = New System.Drawing.Size(916, 3)
        Me.splRecommendationComments.TabIndex = 4
        Me.splRecommendationComments.TabStop = False
        '
        'grdRecommendationFertilizer
        '
        Me.grdRecommendationFertilizer.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.grdRecommendationFertilizer.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdRecommendationFertilizer.Location = New System.Drawing.Point(1, 499)
        Me.grdRecommendationFertilizer.Name = "grdRecommendationFertilizer"
        Me.grdRecommendationFertilizer.Rows.DefaultSize = 18
        Me.grdRecommendationFertilizer.Size = New System.Drawing.Size(916, 89)
        Me.grdRecommendationFertilizer.StyleInfo = resources.GetString("grdRecommendationFertilizer.StyleInfo")
        Me.grdRecommendationFertilizer.TabIndex = 3
        '
        'splRecommendation
        '
        Me.splRecommendation.Dock = System.Windows.Forms.DockStyle.Top
        Me.splRecommendation.Location = New System.Drawing.Point(1, 496)
        Me.splRecommendation.Name = "splRecommendation"
        Me.splRecommendation.Size = New System.Drawing.Size(916, 3)
        Me.splRecommendation.TabIndex = 2
        Me.splRecommendation.TabStop = False
        '
        'grdRecommendationNutrient
        '
        Me.grdRecommendationNutrient.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRecommendationNutrient.AllowEditing = False
        Me.grdRecommendationNutrient.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRecommendationNutrient.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.grdRecommendationNutrient.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdRecommendationNutrient.Location = New System.Drawing.Point(1, 96)
        Me.grdRecommendationNutrient.Name = "grdRecommendationNutrient"
        Me.grdRecommendationNutrient.Rows.DefaultSize = 18
        Me.grdRecommendationNutrient.Size = New System.Drawing.Size(916, 400)
        Me.grdRecommendationNutrient.StyleInfo = resources.GetString("grdRecommendationNutrient.StyleInfo")
        Me.grdRecommendationNutrient.TabIndex = 1
        '
        'splRecommendationSummary
        '
        Me.splRecommendationSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.splRecommendationSummary.Location = New System.Drawing.Point(1, 93)
        Me.splRecommendationSummary.Name = "splRecommendationSummary"
        Me.splRecommendationSummary.Size = New System.Drawing.Size(916, 3)
        Me.splRecommendationSummary.TabIndex = 12
        Me.splRecommendationSummary.TabStop = False
        '
        'grdRecommendationSummary
        '
        Me.grdRecommendationSummary.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRecommendationSummary.AllowEditing = False
        Me.grdRecommendationSummary.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRecommendationSummary.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.grdRecommendationSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdRecommendationSummary.Location = New System.Drawing.Point(1, 1)
        Me.grdRecommendationSummary.Name = "grdRecommendationSummary"
        Me.grdRecommendationSummary.Rows.DefaultSize = 18
        Me.grdRecommendationSummary.Size = New System.Drawing.Size(916, 92)
        Me.grdRecommendationSummary.StyleInfo = resources.GetString("grdRecommendationSummary.StyleInfo")
        Me.grdRecommendationSummary.TabIndex = 0
        '
        'gbxStatus
        '
        Me.gbxStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxStatus.Controls.Add(Me.txtCurrentStatus)
        Me.gbxStatus.Controls.Add(Me.cmdChangeStatus)
        Me.gbxStatus.Controls.Add(Me.lblCurrentStatus)
        Me.gbxStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxStatus.Location = New System.Drawing.Point(4, 36)
        Me.gbxStatus.Name = "gbxStatus"
        Me.gbxStatus.Size = New System.Drawing.Size(905, 56)
        Me.gbxStatus.TabIndex = 2
        Me.gbxStatus.TabStop = False
        Me.gbxStatus.Text = "Recommendation Status"
        '
        'txtCurrentStatus
        '
        Me.txtCurrentStatus.Location = New System.Drawing.Point(96, 24)
        Me.txtCurrentStatus.Name = "txtCurrentStatus"
        Me.txtCurrentStatus.ReadOnly = True
        Me.txtCurrentStatus.Size = New System.Drawing.Size(164, 20)
        Me.txtCurrentStatus.TabIndex = 2
        '
        'cmdChangeStatus
        '
        Me.cmdChangeStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChangeStatus.Location = New System.Drawing.Point(268, 24)
        Me.cmdChangeStatus.Name = "cmdChangeStatus"
        Me.cmdChangeStatus.Size = New System.Drawing.Size(93, 21)
        Me.cmdChangeStatus.TabIndex = 1
        Me.cmdChangeStatus.Text = "Change Status"
        '
        'lblCurrentStatus
        '
        Me.lblCurrentStatus.Location = New System.Drawing.Point(8, 24)
        Me.lblCurrentStatus.Name = "lblCurrentStatus"
        Me.lblCurrentStatus.Size = New System.Drawing.Size(104, 16)
        Me.lblCurrentStatus.TabIndex = 0
        Me.lblCurrentStatus.Text = "Current Status"
        Me.lblCurrentStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbxReports
        '
        Me.gbxReports.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxReports.Controls.Add(Me.ctlReportParameters)
        Me.gbxReports.Controls.Add(Me.barReports)
        Me.gbxReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbxReports.Location = New System.Drawing.Point(4, 100)
        Me.gbxReports.Name = "gbxReports"
        Me.gbxReports.Size = New System.Drawing.Size(905, 319)
        Me.gbxReports.TabIndex = 3
        Me.gbxReports.TabStop = False
        Me.gbxReports.Text = "Reports"
        '
        'ctlReportParameters
        '
        Me.ctlReportParameters.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.ctlReportParameters.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ctlReportParameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlReportParameters.DropMode = C1.Win.C1FlexGrid.DropModeEnum.None
        Me.ctlReportParameters.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.ctlReportParameters.ExtendLastCol = False
        Me.ctlReportParameters.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ctlReportParameters.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.ctlReportParameters.Location = New System.Drawing.Point(12, 20)
        Me.ctlReportParameters.Name = "ctlReportParameters"
        Me.ctlReportParameters.ReportTypes = SoilMate.Recommendation.ReportTypes.Full
        Me.ctlReportParameters.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
        Me.ctlReportParameters.Size = New System.Drawing.Size(879, 260)
        Me.ctlReportParameters.TabIndex = 0
        '
        'barReports
        '
        Me.barReports.AccessibleDescription = "DotNetBar Bar (barReports)"
        Me.barReports.AccessibleName = "DotNetBar Bar"
        Me.barReports.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.barReports.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPrintPreview, Me.btnPrint, Me.btnPDF, Me.btnEmail, Me.btnOptions, Me.btnDefault, Me.Button_UserDefault, Me.label_ReportType, Me.combo_ReportType})
        Me.barReports.Location = New System.Drawing.Point(0, 280)
        Me.barReports.Name = "barReports"
        Me.barReports.Size = New System.Drawing.Size(744, 29)
        Me.barReports.Stretch = True
        Me.barReports.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.barReports.TabIndex = 25
        Me.barReports.TabNavigation = True
        Me.barReports.TabStop = False
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPrintPreview.Image = CType(resources.GetObject("btnPrintPreview.Image"), System.Drawing.Image)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Text = "Preview"
        Me.btnPrintPreview.Tooltip = "Print Preview"
        '
        'btnPrint
        '
        Me.btnPrint.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPrint.Icon = CType(resources.GetObject("btnPrint.Icon"), System.Drawing.Icon)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "Print"
        Me.btnPrint.Tooltip = "Print recommendation report"
        '
        'btnPDF
        '
        Me.btnPDF.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPDF.Image = CType(resources.GetObject("btnPDF.Image"), System.Drawing.Image)
        Me.btnPDF.Name = "btnPDF"
        Me.btnPDF.Text = "Export"
        Me.btnPDF.Tooltip = "Export to PDF"
        '
        'btnEmail
        '
        Me.btnEmail.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEmail.Image = CType(resources.GetObject("btnEmail.Image"), System.Drawing.Image)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Text = "Email"
        '
        'btnOptions
        '
        Me.btnOptions.BeginGroup = True
        Me.btnOptions.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnOptions.Icon = CType(resources.GetObject("btnOptions.Icon"), System.Drawing.Icon)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Text = "Options"
        Me.btnOptions.Tooltip = "Printer Options"
        '
        'btnDefault
        '
        Me.btnDefault.BeginGroup = True
        Me.btnDefault.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDefault.Image = CType(resources.GetObject("btnDefault.Image"), System.Drawing.Image)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Text = "Default"
        '
        'Button_UserDefault
        '
        Me.Button_UserDefault.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.Button_UserDefault.Image = CType(resources.GetObject("Button_UserDefault.Image"), System.Drawing.Image)
        Me.Button_UserDefault.Name = "Button_UserDefault"
        Me.Button_UserDefault.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_SaveUserDefault})
        Me.Button_UserDefault.Text = "User Default"
        '
        'button_SaveUserDefault
        '
        Me.button_SaveUserDefault.Icon = CType(resources.GetObject("button_SaveUserDefault.Icon"), System.Drawing.Icon)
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
        Me.combo_ReportType.DropDownHeight = 150
        Me.combo_ReportType.DropDownWidth = 150
        Me.combo_ReportType.ItemHeight = 17
        Me.combo_ReportType.Name = "combo_ReportType"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(1, 388)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(916, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Implementation Comments"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(1, 385)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(916, 3)
        Me.Splitter1.TabIndex = 12
        Me.Splitter1.TabStop = False
        '
        'grdActualFertilizer
        '
        Me.grdActualFertilizer.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.grdActualFertilizer.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdActualFertilizer.Location = New System.Drawing.Point(1, 1)
        Me.grdActualFertilizer.Name = "grdActualFertilizer"
        Me.grdActualFertilizer.Rows.DefaultSize = 18
        Me.grdActualFertilizer.Size = New System.Drawing.Size(916, 384)
        Me.grdActualFertilizer.StyleInfo = resources.GetString("grdActualFertilizer.StyleInfo")
        Me.grdActualFertilizer.TabIndex = 4
        '
        'splitterMain
        '
        Me.splitterMain.Dock = System.Windows.Forms.DockStyle.Right
        Me.splitterMain.Location = New System.Drawing.Point(918, 0)
        Me.splitterMain.Name = "splitterMain"
        Me.splitterMain.Size = New System.Drawing.Size(3, 729)
        Me.splitterMain.TabIndex = 2
        Me.splitterMain.TabStop = False
        '
        'explorerBar
        '
        Me.explorerBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.explorerBar.BackColor = System.Drawing.SystemColors.Control
        Me.explorerBar.BackStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.explorerBar.BackStyle.BackColorGradientAngle = 90
        Me.explorerBar.BackStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.explorerBar.BackStyle.Class = ""
        Me.explorerBar.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.explorerBar.Controls.Add(Me.combo_cycle)
        Me.explorerBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.explorerBar.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.explorerBar.GroupImages = Nothing
        Me.explorerBar.Groups.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ebgActions, Me.ebgEvaluationModels, Me.ebgEvaluation, Me.ebgFertilizer, Me.ebgMisc, Me.ebgSugar})
        Me.explorerBar.Images = Nothing
        Me.explorerBar.Location = New System.Drawing.Point(921, 0)
        Me.explorerBar.Name = "explorerBar"
        Me.explorerBar.Size = New System.Drawing.Size(144, 729)
        Me.explorerBar.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.explorerBar.TabIndex = 1
        Me.explorerBar.Text = "ExplorerBar"
        Me.explorerBar.ThemeAware = True
        '
        'combo_cycle
        '
        Me.combo_cycle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_cycle.FormattingEnabled = True
        Me.combo_cycle.Location = New System.Drawing.Point(2, 678)
        Me.combo_cycle.Name = "combo_cycle"
        Me.combo_cycle.Size = New System.Drawing.Size(138, 21)
        Me.combo_cycle.TabIndex = 0
        Me.combo_cycle.Visible = False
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
        Me.ebgActions.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ebgActions.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSave, Me.btnSaveAs, Me.btnClose, Me.btnSaveClose})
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
        'btnSave
        '
        Me.btnSave.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnSave.HotFontUnderline = True
        Me.btnSave.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSave.Icon = CType(resources.GetObject("btnSave.Icon"), System.Drawing.Icon)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "&Save"
        '
        'btnSaveAs
        '
        Me.btnSaveAs.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSaveAs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSaveAs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnSaveAs.HotFontUnderline = True
        Me.btnSaveAs.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSaveAs.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btnSaveAs.Icon = CType(resources.GetObject("btnSaveAs.Icon"), System.Drawing.Icon)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Text = "Save As"
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnClose.HotFontUnderline = True
        Me.btnClose.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClose.Icon = CType(resources.GetObject("btnClose.Icon"), System.Drawing.Icon)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "&Close"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSaveClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSaveClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnSaveClose.HotFontUnderline = True
        Me.btnSaveClose.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSaveClose.Icon = CType(resources.GetObject("btnSaveClose.Icon"), System.Drawing.Icon)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Text = "Sa&ve && Close"
        '
        'ebgEvaluationModels
        '
        Me.ebgEvaluationModels.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgEvaluationModels.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgEvaluationModels.BackStyle.BorderBottomWidth = 1
        Me.ebgEvaluationModels.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgEvaluationModels.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgEvaluationModels.BackStyle.BorderLeftWidth = 1
        Me.ebgEvaluationModels.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgEvaluationModels.BackStyle.BorderRightWidth = 1
        Me.ebgEvaluationModels.BackStyle.Class = ""
        Me.ebgEvaluationModels.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgEvaluationModels.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgEvaluationModels.Expanded = True
        Me.ebgEvaluationModels.Name = "ebgEvaluationModels"
        Me.ebgEvaluationModels.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ebgEvaluationModels.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNutrientBalanceLink})
        Me.ebgEvaluationModels.Text = "Evaluation models"
        Me.ebgEvaluationModels.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgEvaluationModels.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgEvaluationModels.TitleHotStyle.Class = ""
        Me.ebgEvaluationModels.TitleHotStyle.CornerDiameter = 3
        Me.ebgEvaluationModels.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgEvaluationModels.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgEvaluationModels.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgEvaluationModels.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgEvaluationModels.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgEvaluationModels.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgEvaluationModels.TitleStyle.Class = ""
        Me.ebgEvaluationModels.TitleStyle.CornerDiameter = 3
        Me.ebgEvaluationModels.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgEvaluationModels.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgEvaluationModels.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgEvaluationModels.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgEvaluationModels.WordWrapSubItems = False
        '
        'btnNutrientBalanceLink
        '
        Me.btnNutrientBalanceLink.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnNutrientBalanceLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNutrientBalanceLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnNutrientBalanceLink.HotFontUnderline = True
        Me.btnNutrientBalanceLink.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNutrientBalanceLink.Icon = CType(resources.GetObject("btnNutrientBalanceLink.Icon"), System.Drawing.Icon)
        Me.btnNutrientBalanceLink.Name = "btnNutrientBalanceLink"
        Me.btnNutrientBalanceLink.Text = "Nutrient balance link"
        '
        'ebgEvaluation
        '
        Me.ebgEvaluation.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgEvaluation.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgEvaluation.BackStyle.BorderBottomWidth = 1
        Me.ebgEvaluation.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgEvaluation.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgEvaluation.BackStyle.BorderLeftWidth = 1
        Me.ebgEvaluation.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgEvaluation.BackStyle.BorderRightWidth = 1
        Me.ebgEvaluation.BackStyle.Class = ""
        Me.ebgEvaluation.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgEvaluation.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgEvaluation.Expanded = True
        Me.ebgEvaluation.Name = "ebgEvaluation"
        Me.ebgEvaluation.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ebgEvaluation.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEvaluationStatuses, Me.btnEvaluationComments})
        Me.ebgEvaluation.Text = "Evaluation"
        Me.ebgEvaluation.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgEvaluation.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgEvaluation.TitleHotStyle.Class = ""
        Me.ebgEvaluation.TitleHotStyle.CornerDiameter = 3
        Me.ebgEvaluation.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgEvaluation.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgEvaluation.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgEvaluation.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgEvaluation.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgEvaluation.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgEvaluation.TitleStyle.Class = ""
        Me.ebgEvaluation.TitleStyle.CornerDiameter = 3
        Me.ebgEvaluation.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgEvaluation.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgEvaluation.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgEvaluation.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgEvaluation.WordWrapSubItems = False
        '
        'btnEvaluationStatuses
        '
        Me.btnEvaluationStatuses.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEvaluationStatuses.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEvaluationStatuses.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnEvaluationStatuses.HotFontUnderline = True
        Me.btnEvaluationStatuses.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEvaluationStatuses.Icon = CType(resources.GetObject("btnEvaluationStatuses.Icon"), System.Drawing.Icon)
        Me.btnEvaluationStatuses.Name = "btnEvaluationStatuses"
        Me.btnEvaluationStatuses.Text = "Status"
        '
        'btnEvaluationComments
        '
        Me.btnEvaluationComments.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEvaluationComments.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEvaluationComments.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnEvaluationComments.HotFontUnderline = True
        Me.btnEvaluationComments.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEvaluationComments.Icon = CType(resources.GetObject("btnEvaluationComments.Icon"), System.Drawing.Icon)
        Me.btnEvaluationComments.Name = "btnEvaluationComments"
        Me.btnEvaluationComments.Text = "Comments"
        '
        'ebgFertilizer
        '
        Me.ebgFertilizer.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgFertilizer.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgFertilizer.BackStyle.BorderBottomWidth = 1
        Me.ebgFertilizer.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgFertilizer.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgFertilizer.BackStyle.BorderLeftWidth = 1
        Me.ebgFertilizer.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgFertilizer.BackStyle.BorderRightWidth = 1
        Me.ebgFertilizer.BackStyle.Class = ""
        Me.ebgFertilizer.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgFertilizer.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgFertilizer.Expanded = True
        Me.ebgFertilizer.Name = "ebgFertilizer"
        Me.ebgFertilizer.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ebgFertilizer.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnFertilizerAdd, Me.btnFertilizerWizard, Me.btnFertilizerLastUsed, Me.btnFertilizerDelete, Me.btnMoveFertlizerUp, Me.btnMoveFertlizerDown})
        Me.ebgFertilizer.Text = "Fertilizer"
        Me.ebgFertilizer.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgFertilizer.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgFertilizer.TitleHotStyle.Class = ""
        Me.ebgFertilizer.TitleHotStyle.CornerDiameter = 3
        Me.ebgFertilizer.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgFertilizer.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgFertilizer.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgFertilizer.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgFertilizer.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgFertilizer.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgFertilizer.TitleStyle.Class = ""
        Me.ebgFertilizer.TitleStyle.CornerDiameter = 3
        Me.ebgFertilizer.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgFertilizer.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgFertilizer.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgFertilizer.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgFertilizer.WordWrapSubItems = False
        '
        'btnFertilizerAdd
        '
        Me.btnFertilizerAdd.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFertilizerAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFertilizerAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnFertilizerAdd.HotFontUnderline = True
        Me.btnFertilizerAdd.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFertilizerAdd.Icon = CType(resources.GetObject("btnFertilizerAdd.Icon"), System.Drawing.Icon)
        Me.btnFertilizerAdd.Name = "btnFertilizerAdd"
        Me.btnFertilizerAdd.Text = "Add"
        '
        'btnFertilizerWizard
        '
        Me.btnFertilizerWizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFertilizerWizard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFertilizerWizard.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnFertilizerWizard.HotFontUnderline = True
        Me.btnFertilizerWizard.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFertilizerWizard.Icon = CType(resources.GetObject("btnFertilizerWizard.Icon"), System.Drawing.Icon)
        Me.btnFertilizerWizard.Name = "btnFertilizerWizard"
        Me.btnFertilizerWizard.Text = "Wizard"
        '
        'btnFertilizerLastUsed
        '
        Me.btnFertilizerLastUsed.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFertilizerLastUsed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFertilizerLastUsed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnFertilizerLastUsed.HotFontUnderline = True
        Me.btnFertilizerLastUsed.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFertilizerLastUsed.Icon = CType(resources.GetObject("btnFertilizerLastUsed.Icon"), System.Drawing.Icon)
        Me.btnFertilizerLastUsed.Name = "btnFertilizerLastUsed"
        Me.btnFertilizerLastUsed.Text = "Last Used"
        '
        'btnFertilizerDelete
        '
        Me.btnFertilizerDelete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnFertilizerDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFertilizerDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnFertilizerDelete.HotFontUnderline = True
        Me.btnFertilizerDelete.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFertilizerDelete.Icon = CType(resources.GetObject("btnFertilizerDelete.Icon"), System.Drawing.Icon)
        Me.btnFertilizerDelete.Name = "btnFertilizerDelete"
        Me.btnFertilizerDelete.Text = "Delete"
        '
        'btnMoveFertlizerUp
        '
        Me.btnMoveFertlizerUp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnMoveFertlizerUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoveFertlizerUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnMoveFertlizerUp.HotFontUnderline = True
        Me.btnMoveFertlizerUp.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMoveFertlizerUp.Icon = CType(resources.GetObject("btnMoveFertlizerUp.Icon"), System.Drawing.Icon)
        Me.btnMoveFertlizerUp.Name = "btnMoveFertlizerUp"
        Me.btnMoveFertlizerUp.Text = "Move Up"
        '
        'btnMoveFertlizerDown
        '
        Me.btnMoveFertlizerDown.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnMoveFertlizerDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoveFertlizerDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnMoveFertlizerDown.HotFontUnderline = True
        Me.btnMoveFertlizerDown.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMoveFertlizerDown.Icon = CType(resources.GetObject("btnMoveFertlizerDown.Icon"), System.Drawing.Icon)
        Me.btnMoveFertlizerDown.Name = "btnMoveFertlizerDown"
        Me.btnMoveFertlizerDown.Text = "Move Down"
        '
        'ebgMisc
        '
        Me.ebgMisc.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgMisc.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgMisc.BackStyle.BorderBottomWidth = 1
        Me.ebgMisc.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgMisc.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgMisc.BackStyle.BorderLeftWidth = 1
        Me.ebgMisc.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgMisc.BackStyle.BorderRightWidth = 1
        Me.ebgMisc.BackStyle.Class = ""
        Me.ebgMisc.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgMisc.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgMisc.Expanded = True
        Me.ebgMisc.Name = "ebgMisc"
        Me.ebgMisc.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ebgMisc.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCopyBlends, Me.btnAssumptions, Me.btnBaseRecommendation})
        Me.ebgMisc.Text = "Misc"
        Me.ebgMisc.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgMisc.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgMisc.TitleHotStyle.Class = ""
        Me.ebgMisc.TitleHotStyle.CornerDiameter = 3
        Me.ebgMisc.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgMisc.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgMisc.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgMisc.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgMisc.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgMisc.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgMisc.TitleStyle.Class = ""
        Me.ebgMisc.TitleStyle.CornerDiameter = 3
        Me.ebgMisc.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgMisc.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgMisc.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgMisc.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.ebgMisc.WordWrapSubItems = False
        '
        'btnCopyBlends
        '
        Me.btnCopyBlends.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCopyBlends.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCopyBlends.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnCopyBlends.HotFontUnderline = True
        Me.btnCopyBlends.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCopyBlends.Icon = CType(resources.GetObject("btnCopyBlends.Icon"), System.Drawing.Icon)
        Me.btnCopyBlends.Name = "btnCopyBlends"
        Me.btnCopyBlends.Text = "Copy  product recommendation"
        '
        'btnAssumptions
        '
        Me.btnAssumptions.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnAssumptions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAssumptions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnAssumptions.HotFontUnderline = True
        Me.btnAssumptions.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAssumptions.Icon = CType(resources.GetObject("btnAssumptions.Icon"), System.Drawing.Icon)
        Me.btnAssumptions.Name = "btnAssumptions"
        Me.btnAssumptions.Text = "Assumptions"
        '
        'btnBaseRecommendation
        '
        Me.btnBaseRecommendation.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBaseRecommendation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBaseRecommendation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.btnBaseRecommendation.HotFontUnderline = True
        Me.btnBaseRecommendation.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnBaseRecommendation.Icon = CType(resources.GetObject("btnBaseRecommendation.Icon"), System.Drawing.Icon)
        Me.btnBaseRecommendation.Name = "btnBaseRecommendation"
        Me.btnBaseRecommendation.Text = "Go to original Recommendation"
        '
        'ebgSugar
        '
        Me.ebgSugar.BackStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgSugar.BackStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgSugar.BackStyle.BorderBottomWidth = 1
        Me.ebgSugar.BackStyle.BorderColor = System.Drawing.Color.White
        Me.ebgSugar.BackStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgSugar.BackStyle.BorderLeftWidth = 1
        Me.ebgSugar.BackStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ebgSugar.BackStyle.BorderRightWidth = 1
        Me.ebgSugar.BackStyle.Class = ""
        Me.ebgSugar.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgSugar.Cursor = System.Windows.Forms.Cursors.Default
        Me.ebgSugar.ExpandButtonVisible = False
        Me.ebgSugar.Expanded = True
        Me.ebgSugar.Name = "ebgSugar"
        Me.ebgSugar.StockStyle = CType(98, DevComponents.DotNetBar.eExplorerBarStockStyle)
        Me.ebgSugar.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cboiCropCycle, Me.chkiCopyProduct})
        Me.ebgSugar.Text = "Sugarcane"
        Me.ebgSugar.TitleHotStyle.BackColor = System.Drawing.Color.White
        Me.ebgSugar.TitleHotStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgSugar.TitleHotStyle.Class = ""
        Me.ebgSugar.TitleHotStyle.CornerDiameter = 3
        Me.ebgSugar.TitleHotStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgSugar.TitleHotStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgSugar.TitleHotStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgSugar.TitleHotStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ebgSugar.TitleStyle.BackColor = System.Drawing.Color.White
        Me.ebgSugar.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ebgSugar.TitleStyle.Class = ""
        Me.ebgSugar.TitleStyle.CornerDiameter = 3
        Me.ebgSugar.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ebgSugar.TitleStyle.CornerTypeTopLeft = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgSugar.TitleStyle.CornerTypeTopRight = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ebgSugar.TitleStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        '
        'cboiCropCycle
        '
        Me.cboiCropCycle.Caption = "ComboBoxItem1"
        Me.cboiCropCycle.DropDownHeight = 106
        Me.cboiCropCycle.Name = "cboiCropCycle"
        Me.cboiCropCycle.ThemeAware = True
        '
        'chkiCopyProduct
        '
        Me.chkiCopyProduct.Name = "chkiCopyProduct"
        Me.chkiCopyProduct.Text = "Copy Ratoon 1 Recs"
        Me.chkiCopyProduct.ThemeAware = True
        Me.chkiCopyProduct.Tooltip = "Copy 1st Ratoon products to 2nd,3rd, and 4th Ratoons"
        '
        'TabControl_Recommendation
        '
        Me.TabControl_Recommendation.CanReorderTabs = False
        Me.TabControl_Recommendation.Controls.Add(Me.TabPanel_Evaluation)
        Me.TabControl_Recommendation.Controls.Add(Me.TabPanel_DetailsReports)
        Me.TabControl_Recommendation.Controls.Add(Me.TabPanel_Recommendation)
        Me.TabControl_Recommendation.Controls.Add(Me.TabPanel_ImplementedProgram)
        Me.TabControl_Recommendation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Recommendation.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Recommendation.Name = "TabControl_Recommendation"
        Me.TabControl_Recommendation.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl_Recommendation.SelectedTabIndex = 0
        Me.TabControl_Recommendation.Size = New System.Drawing.Size(918, 729)
        Me.TabControl_Recommendation.Style = DevComponents.DotNetBar.eTabStripStyle.VS2005
        Me.TabControl_Recommendation.TabIndex = 3
        Me.TabControl_Recommendation.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl_Recommendation.Tabs.Add(Me.TabItem_Evaluation)
        Me.TabControl_Recommendation.Tabs.Add(Me.TabItem_Recommendation)
        Me.TabControl_Recommendation.Tabs.Add(Me.TabItem_DetailsReports)
        Me.TabControl_Recommendation.Tabs.Add(Me.TabItem_ImplementedProgram)
        Me.TabControl_Recommendation.Text = "Recommednation"
        '
        'TabPanel_Evaluation
        '
        Me.TabPanel_Evaluation.Controls.Add(Me.rtfEvaluationComments)
        Me.TabPanel_Evaluation.Controls.Add(Me.lblEvaluationComments)
        Me.TabPanel_Evaluation.Controls.Add(Me.splEvaluationComments)
        Me.TabPanel_Evaluation.Controls.Add(Me.grdEvaluationAnalyte)
        Me.TabPanel_Evaluation.Controls.Add(Me.splEvaluation)
        Me.TabPanel_Evaluation.Controls.Add(Me.grdEvaluationDetail)
        Me.TabPanel_Evaluation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_Evaluation.Location = New System.Drawing.Point(0, 25)
        Me.TabPanel_Evaluation.Name = "TabPanel_Evaluation"
        Me.TabPanel_Evaluation.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPanel_Evaluation.Size = New System.Drawing.Size(918, 704)
        Me.TabPanel_Evaluation.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabPanel_Evaluation.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabPanel_Evaluation.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabPanel_Evaluation.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPanel_Evaluation.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Bottom Or DevComponents.DotNetBar.eBorderSide.Left) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabPanel_Evaluation.Style.GradientAngle = 90
        Me.TabPanel_Evaluation.TabIndex = 1
        Me.TabPanel_Evaluation.TabItem = Me.TabItem_Evaluation
        '
        'rtfEvaluationComments
        '
        Me.rtfEvaluationComments.AllowSelectComments = True
        Me.rtfEvaluationComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfEvaluationComments.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.rtfEvaluationComments.Location = New System.Drawing.Point(1, 567)
        Me.rtfEvaluationComments.Name = "rtfEvaluationComments"
        Me.rtfEvaluationComments.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
        Me.rtfEvaluationComments.Size = New System.Drawing.Size(916, 136)
        Me.rtfEvaluationComments.TabIndex = 5
        '
        'lblEvaluationComments
        '
        Me.lblEvaluationComments.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEvaluationComments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEvaluationComments.Location = New System.Drawing.Point(1, 535)
        Me.lblEvaluationComments.Name = "lblEvaluationComments"
        Me.lblEvaluationComments.Size = New System.Drawing.Size(916, 32)
        Me.lblEvaluationComments.TabIndex = 2
        Me.lblEvaluationComments.Text = "Comments"
        '
        'TabItem_Evaluation
        '
        Me.TabItem_Evaluation.AttachedControl = Me.TabPanel_Evaluation
        Me.TabItem_Evaluation.Name = "TabItem_Evaluation"
        Me.TabItem_Evaluation.Text = "Evaluation"
        '
        'TabPanel_DetailsReports
        '
        Me.TabPanel_DetailsReports.Controls.Add(Me.panel_DetailsReports)
        Me.TabPanel_DetailsReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_DetailsReports.Location = New System.Drawing.Point(0, 25)
        Me.TabPanel_DetailsReports.Name = "TabPanel_DetailsReports"
        Me.TabPanel_DetailsReports.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPanel_DetailsReports.Size = New System.Drawing.Size(918, 704)
        Me.TabPanel_DetailsReports.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabPanel_DetailsReports.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabPanel_DetailsReports.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabPanel_DetailsReports.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPanel_DetailsReports.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Bottom Or DevComponents.DotNetBar.eBorderSide.Left) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabPanel_DetailsReports.Style.GradientAngle = 90
        Me.TabPanel_DetailsReports.TabIndex = 3
        Me.TabPanel_DetailsReports.TabItem = Me.TabItem_DetailsReports
        '
        'panel_DetailsReports
        '
        Me.panel_DetailsReports.Controls.Add(Me.gbxStatus)
        Me.panel_DetailsReports.Controls.Add(Me.lblRecommendationName)
        Me.panel_DetailsReports.Controls.Add(Me.txtRecommendationName)
        Me.panel_DetailsReports.Controls.Add(Me.gbxReports)
        Me.panel_DetailsReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel_DetailsReports.Location = New System.Drawing.Point(1, 1)
        Me.panel_DetailsReports.Name = "panel_DetailsReports"
        Me.panel_DetailsReports.Size = New System.Drawing.Size(916, 702)
        Me.panel_DetailsReports.TabIndex = 5
        '
        'TabItem_DetailsReports
        '
        Me.TabItem_DetailsReports.AttachedControl = Me.TabPanel_DetailsReports
        Me.TabItem_DetailsReports.Name = "TabItem_DetailsReports"
        Me.TabItem_DetailsReports.Text = "Details && Reports"
        '
        'TabPanel_Recommendation
        '
        Me.TabPanel_Recommendation.Controls.Add(Me.rtfRecommendationComments)
        Me.TabPanel_Recommendation.Controls.Add(Me.lblRecommendationComments)
        Me.TabPanel_Recommendation.Controls.Add(Me.splRecommendationComments)
        Me.TabPanel_Recommendation.Controls.Add(Me.grdRecommendationFertilizer)
        Me.TabPanel_Recommendation.Controls.Add(Me.splRecommendation)
        Me.TabPanel_Recommendation.Controls.Add(Me.grdRecommendationNutrient)
        Me.TabPanel_Recommendation.Controls.Add(Me.splRecommendationSummary)
        Me.TabPanel_Recommendation.Controls.Add(Me.grdRecommendationSummary)
        Me.TabPanel_Recommendation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_Recommendation.Location = New System.Drawing.Point(0, 25)
        Me.TabPanel_Recommendation.Name = "TabPanel_Recommendation"
        Me.TabPanel_Recommendation.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPanel_Recommendation.Size = New System.Drawing.Size(918, 704)
        Me.TabPanel_Recommendation.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabPanel_Recommendation.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabPanel_Recommendation.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabPanel_Recommendation.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPanel_Recommendation.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Bottom Or DevComponents.DotNetBar.eBorderSide.Left) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabPanel_Recommendation.Style.GradientAngle = 90
        Me.TabPanel_Recommendation.TabIndex = 2
        Me.TabPanel_Recommendation.TabItem = Me.TabItem_Recommendation
        '
        'rtfRecommendationComments
        '
        Me.rtfRecommendationComments.AllowSelectComments = True
        Me.rtfRecommendationComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfRecommendationComments.Location = New System.Drawing.Point(1, 623)
        Me.rtfRecommendationComments.Name = "rtfRecommendationComments"
        Me.rtfRecommendationComments.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
        Me.rtfRecommendationComments.Size = New System.Drawing.Size(916, 80)
        Me.rtfRecommendationComments.TabIndex = 11
        '
        'TabItem_Recommendation
        '
        Me.TabItem_Recommendation.AttachedControl = Me.TabPanel_Recommendation
        Me.TabItem_Recommendation.Name = "TabItem_Recommendation"
        Me.TabItem_Recommendation.Text = "Recommendation"
        '
        'TabPanel_ImplementedProgram
        '
        Me.TabPanel_ImplementedProgram.Controls.Add(Me.rtfImplementationComments)
        Me.TabPanel_ImplementedProgram.Controls.Add(Me.Label1)
        Me.TabPanel_ImplementedProgram.Controls.Add(Me.Splitter1)
        Me.TabPanel_ImplementedProgram.Controls.Add(Me.grdActualFertilizer)
        Me.TabPanel_ImplementedProgram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanel_ImplementedProgram.Location = New System.Drawing.Point(0, 25)
        Me.TabPanel_ImplementedProgram.Name = "TabPanel_ImplementedProgram"
        Me.TabPanel_ImplementedProgram.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPanel_ImplementedProgram.Size = New System.Drawing.Size(918, 704)
        Me.TabPanel_ImplementedProgram.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabPanel_ImplementedProgram.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TabPanel_ImplementedProgram.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabPanel_ImplementedProgram.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPanel_ImplementedProgram.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Bottom Or DevComponents.DotNetBar.eBorderSide.Left) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabPanel_ImplementedProgram.Style.GradientAngle = 90
        Me.TabPanel_ImplementedProgram.TabIndex = 4
        Me.TabPanel_ImplementedProgram.TabItem = Me.TabItem_ImplementedProgram
        '
        'rtfImplementationComments
        '
        Me.rtfImplementationComments.AllowSelectComments = True
        Me.rtfImplementationComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfImplementationComments.Location = New System.Drawing.Point(1, 404)
        Me.rtfImplementationComments.Name = "rtfImplementationComments"
        Me.rtfImplementationComments.rtf = "{\rtf1\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fnil\fcharset0 Arial;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
        Me.rtfImplementationComments.Size = New System.Drawing.Size(916, 299)
        Me.rtfImplementationComments.TabIndex = 14
        '
        'TabItem_ImplementedProgram
        '
        Me.TabItem_ImplementedProgram.AttachedControl = Me.TabPanel_ImplementedProgram
        Me.TabItem_ImplementedProgram.Name = "TabItem_ImplementedProgram"
        Me.TabItem_ImplementedProgram.Text = "Implemented Program"
        '
        'frmDetailRecommendation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1065, 729)
        Me.Controls.Add(Me.TabControl_Recommendation)
        Me.Controls.Add(Me.splitterMain)
        Me.Controls.Add(Me.explorerBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDetailRecommendation"
        Me.Text = "Recommendation"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.erpDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEvaluationAnalyte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEvaluationDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRecommendationFertilizer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRecommendationNutrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRecommendationSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxStatus.ResumeLayout(False)
        Me.gbxStatus.PerformLayout()
        Me.gbxReports.ResumeLayout(False)
        CType(Me.barReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdActualFertilizer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.explorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.explorerBar.ResumeLayout(False)
        CType(Me.TabControl_Recommendation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Recommendation.ResumeLayout(False)
        Me.TabPanel_Evaluation.ResumeLayout(False)
        Me.TabPanel_DetailsReports.ResumeLayout(False)
        Me.panel_DetailsReports.ResumeLayout(False)
        Me.panel_DetailsReports.PerformLayout()
        Me.TabPanel_Recommendation.ResumeLayout(False)
        Me.TabPanel_ImplementedProgram.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub 'InitializeComponent

End Class
