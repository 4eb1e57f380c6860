Partial Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_MainRibbon))
        Me.ribMain = New C1.Win.C1Ribbon.C1Ribbon
        Me.ramMain = New C1.Win.C1Ribbon.RibbonApplicationMenu
        Me.rtbConfig = New C1.Win.C1Ribbon.RibbonConfigToolBar
        Me.rbbMinimizeRibbon = New C1.Win.C1Ribbon.RibbonButton
        Me.rbmConfigHelp = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbbHelpUpdate = New C1.Win.C1Ribbon.RibbonButton
        Me.rbsHelpUpdate = New C1.Win.C1Ribbon.RibbonSeparator
        Me.rbbHelpHelpTopics = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHelpInformationLibrary = New C1.Win.C1Ribbon.RibbonButton
        Me.rbsAbout = New C1.Win.C1Ribbon.RibbonSeparator
        Me.rbbDatabaseUpdater = New C1.Win.C1Ribbon.RibbonButton
        Me.rbsHelpInformationLibrary = New C1.Win.C1Ribbon.RibbonSeparator
        Me.rbbOnline = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbSupport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHelpAbout = New C1.Win.C1Ribbon.RibbonButton
        Me.qatMain = New C1.Win.C1Ribbon.RibbonQat
        Me.rbtTools = New C1.Win.C1Ribbon.RibbonTab
        Me.rbgBarcode = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbToolsDownloadBarcodes = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgDatabase = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbToolsBackupRestore = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsUploadDatabase = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsDownloadDatabase = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgApplication = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbToolsChangePassword = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsUpdateLicence = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsLiveUpdate = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsWebImport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbsToolsWebImport = New C1.Win.C1Ribbon.RibbonSeparator
        Me.rbbToolsGetAppComments = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsGetTimingComments = New C1.Win.C1Ribbon.RibbonButton
        Me.rbsToolsGetTimingComments = New C1.Win.C1Ribbon.RibbonSeparator
        Me.rbcToolsUseWebServiceForBarcode = New C1.Win.C1Ribbon.RibbonCheckBox
        Me.rbcToolsMaximiseRecommendationScreen = New C1.Win.C1Ribbon.RibbonCheckBox
        Me.rbgAdminRefData = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbtUsername = New C1.Win.C1Ribbon.RibbonTextBox
        Me.rbtPassword = New C1.Win.C1Ribbon.RibbonTextBox
        Me.rbUpdateRefData = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgCP = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbToolsSync = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsResetCPClock = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsDownloadToCentralDB = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsUploadToCentralDB = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbToolsOpen = New C1.Win.C1Ribbon.RibbonButton
        Me.rbg3rdParty = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbSST = New C1.Win.C1Ribbon.RibbonButton
        Me.rbtFormat = New C1.Win.C1Ribbon.RibbonTab
        Me.rbgGraphColours = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbmFormatSoilHealth = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbbFormatSoilHealth1 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatSoilHealth2 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatSoilHealth3 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatSoilHealth4 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatSoilHealth5 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatSoilHealthDefaultColor = New C1.Win.C1Ribbon.RibbonButton
        Me.rbmFormatNutrient = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbbFormatNutrient1 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatNutrient2 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatNutrient3 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatNutrient4 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatNutrient5 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatNutrientDefaultColor = New C1.Win.C1Ribbon.RibbonButton
        Me.rbmFormatAnalyteStatus = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbbFormatAnalyteStatus1 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatAnalyteStatus2 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatAnalyteStatus3 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatAnalyteStatus4 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatAnalyteStatus5 = New C1.Win.C1Ribbon.RibbonColorPicker
        Me.rbbFormatAnalyteStatusDefaultColor = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgPrintingSetting = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbmFormatMargins = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbbMarginNormal = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbMarginNarrow = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbMarginModerate = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbMarginWide = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbMarginLarge = New C1.Win.C1Ribbon.RibbonButton
        Me.rblFormatMargins = New C1.Win.C1Ribbon.RibbonLabel
        Me.rbbFormatMarginsTop = New C1.Win.C1Ribbon.RibbonNumericBox
        Me.rbbFormatMarginsLeft = New C1.Win.C1Ribbon.RibbonNumericBox
        Me.rblFormatMargins2 = New C1.Win.C1Ribbon.RibbonLabel
        Me.rbbFormatMarginsBottom = New C1.Win.C1Ribbon.RibbonNumericBox
        Me.rbbFormatMarginsRight = New C1.Win.C1Ribbon.RibbonNumericBox
        Me.rbsFormatMargins = New C1.Win.C1Ribbon.RibbonSeparator
        Me.rbmFormatPageNumber = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbbPageNumberNo = New C1.Win.C1Ribbon.RibbonToggleButton
        Me.rbbPageNumberDefault = New C1.Win.C1Ribbon.RibbonToggleButton
        Me.rbgComment = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbFormatAdviserCommentFont = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgGpsCoordinatesSystem = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbcFormatGPSFormat = New C1.Win.C1Ribbon.RibbonComboBox
        Me.rbcFormatGPSDatum = New C1.Win.C1Ribbon.RibbonComboBox
        Me.rbcFormatGPSGrid = New C1.Win.C1Ribbon.RibbonComboBox
        Me.rbbFormatDefaultGPSCoordinates = New C1.Win.C1Ribbon.RibbonButton
        Me.rbtReport = New C1.Win.C1Ribbon.RibbonTab
        Me.rbgAdviserGraphics = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbReportsDealerBitmap1 = New C1.Win.C1Ribbon.RibbonSplitButton
        Me.rbbReportsDealerBitmap1Clear = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbReportsDealerBitmap2 = New C1.Win.C1Ribbon.RibbonSplitButton
        Me.rbbReportsDealerBitmap2Clear = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbReportsDealerBitmap3 = New C1.Win.C1Ribbon.RibbonSplitButton
        Me.rbbReportsDealerBitmap3Clear = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgGeneration = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbReportsPrintBatchRecommendation = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbReportsFertilizerSummary = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbReportsPaddockPlan = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbReportsRecommendationLabTestCount = New C1.Win.C1Ribbon.RibbonButton
        Me.rbmReportsLabLabel = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbgTrendToExcel = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbDataExportToExcel = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbCottonPetiole = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbDorviRen = New C1.Win.C1Ribbon.RibbonButton
        Me.rbtView = New C1.Win.C1Ribbon.RibbonTab
        Me.rbgWindow = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbViewShowMainMenu = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbViewMinimizeAll = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbViewMaximizeAll = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbViewCloseAll = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgStyle = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbgViewStyle = New C1.Win.C1Ribbon.RibbonGallery
        Me.rbgViewRibbonStyleOffice2007Black = New C1.Win.C1Ribbon.RibbonGalleryItem
        Me.rbgViewRibbonStyleOffice2007Blue = New C1.Win.C1Ribbon.RibbonGalleryItem
        Me.rbgViewRibbonStyleOffice2007Sliver = New C1.Win.C1Ribbon.RibbonGalleryItem
        Me.rbgShowHide = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbcViewMainMenu = New C1.Win.C1Ribbon.RibbonCheckBox
        Me.rbcViewLiveUpdate = New C1.Win.C1Ribbon.RibbonCheckBox
        Me.rbtForm = New C1.Win.C1Ribbon.RibbonTab
        Me.rbgSampleForms = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbmFormSOF = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbmFormSIF = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbbFormOrderForm = New C1.Win.C1Ribbon.RibbonButton
        Me.rbtHome = New C1.Win.C1Ribbon.RibbonTab
        Me.rbgSampleOrders = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbmSampleOrders = New C1.Win.C1Ribbon.RibbonMenu
        Me.rbnPreLog1 = New C1.Win.C1Ribbon.RibbonButton
        Me.rbnPreLog3 = New C1.Win.C1Ribbon.RibbonButton
        Me.rbnPreLog2 = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeNewSampleOrder = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeModifySampleOrder = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeModifyUploadOrders = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgLabResult = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbHomeImportLabResult = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeReloadLabResult = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeDownloadNewLabResult = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeSSTExport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgInterpretation = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbHomeNewInterpretation = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeModifyInterpretation = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgRecommendation = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbHomeNewRecommendation = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeModifyRecommendation = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgReport = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbHomeNewReport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbHomeModifyReport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgData = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbHomeReviewOfData = New C1.Win.C1Ribbon.RibbonButton
        Me.rbtData = New C1.Win.C1Ribbon.RibbonTab
        Me.rbgMerge = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbDataMergeExport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbDataMergeImport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgSoilMateToAdviser = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbDataExportToAdviser = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgOtherProducts = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbDataExportOtherProducts = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbDataImportOtherProducts = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgAdviserComments = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbDataExportAdviserComments = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbDataImportAdviserComments = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgEvalModelParameter = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbDataExportEvalModelParameter = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbDataImportEvalModelParameter = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgNAS = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbDataImportNasExport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgTradingName = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbDataImportTradingName = New C1.Win.C1Ribbon.RibbonButton
        Me.rbgProducts = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbbSuppliers = New C1.Win.C1Ribbon.RibbonButton
        Me.rbbProducts = New C1.Win.C1Ribbon.RibbonButton
        Me.rbtAction = New C1.Win.C1Ribbon.RibbonTab
        Me.rbgTask = New C1.Win.C1Ribbon.RibbonGroup
        Me.mainStatusBar = New DevComponents.DotNetBar.Bar
        Me.label_Status = New DevComponents.DotNetBar.LabelItem
        Me.MdiWindowListItem1 = New DevComponents.DotNetBar.MdiWindowListItem
        Me.label_User = New DevComponents.DotNetBar.LabelItem
        Me.label_Licence = New DevComponents.DotNetBar.LabelItem
        Me.splBottom = New System.Windows.Forms.Splitter
        Me.contextMenu_Bar = New DevComponents.DotNetBar.ContextMenuBar
        Me.contextMenu_TreeAction = New DevComponents.DotNetBar.ButtonItem
        Me.contextMenu_ListAction = New DevComponents.DotNetBar.ButtonItem
        Me.spcMain = New System.Windows.Forms.SplitContainer
        Me.pnlTreeView = New System.Windows.Forms.Panel
        Me.navigation_Tree = New DevComponents.DotNetBar.NavigationPane
        Me.cboTreeFilter = New System.Windows.Forms.ComboBox
        Me.spcRight = New System.Windows.Forms.SplitContainer
        Me.spcListTop = New System.Windows.Forms.SplitContainer
        Me.fltExplorer = New SoilMate.ctlListFilter
        Me.cboListPage = New System.Windows.Forms.ComboBox
        Me.list_Explorer = New System.Windows.Forms.ListView
        CType(Me.ribMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mainStatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.contextMenu_Bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcMain.Panel1.SuspendLayout()
        Me.spcMain.Panel2.SuspendLayout()
        Me.spcMain.SuspendLayout()
        Me.pnlTreeView.SuspendLayout()
        Me.spcRight.Panel1.SuspendLayout()
        Me.spcRight.Panel2.SuspendLayout()
        Me.spcRight.SuspendLayout()
        Me.spcListTop.Panel1.SuspendLayout()
        Me.spcListTop.Panel2.SuspendLayout()
        Me.spcListTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'ribMain
        '
        Me.ribMain.ApplicationMenuHolder = Me.ramMain
        Me.ribMain.ConfigToolBarHolder = Me.rtbConfig
        Me.ribMain.Name = "ribMain"
        Me.ribMain.QatHolder = Me.qatMain
        Me.ribMain.Tabs.Add(Me.rbtTools)
        Me.ribMain.Tabs.Add(Me.rbtFormat)
        Me.ribMain.Tabs.Add(Me.rbtReport)
        Me.ribMain.Tabs.Add(Me.rbtView)
        Me.ribMain.Tabs.Add(Me.rbtForm)
        Me.ribMain.Tabs.Add(Me.rbtHome)
        Me.ribMain.Tabs.Add(Me.rbtData)
        Me.ribMain.Tabs.Add(Me.rbtAction)
        '
        'ramMain
        '
        Me.ramMain.LargeImage = CType(resources.GetObject("ramMain.LargeImage"), System.Drawing.Image)
        Me.ramMain.Name = "ramMain"
        Me.ramMain.SmallImage = CType(resources.GetObject("ramMain.SmallImage"), System.Drawing.Image)
        '
        'rtbConfig
        '
        Me.rtbConfig.Items.Add(Me.rbbMinimizeRibbon)
        Me.rtbConfig.Items.Add(Me.rbmConfigHelp)
        Me.rtbConfig.Name = "rtbConfig"
        '
        'rbbMinimizeRibbon
        '
        Me.rbbMinimizeRibbon.Name = "rbbMinimizeRibbon"
        '
        'rbmConfigHelp
        '
        Me.rbmConfigHelp.Items.Add(Me.rbbHelpUpdate)
        Me.rbmConfigHelp.Items.Add(Me.rbsHelpUpdate)
        Me.rbmConfigHelp.Items.Add(Me.rbbHelpHelpTopics)
        Me.rbmConfigHelp.Items.Add(Me.rbbHelpInformationLibrary)
        Me.rbmConfigHelp.Items.Add(Me.rbsAbout)
        Me.rbmConfigHelp.Items.Add(Me.rbbDatabaseUpdater)
        Me.rbmConfigHelp.Items.Add(Me.rbsHelpInformationLibrary)
        Me.rbmConfigHelp.Items.Add(Me.rbbOnline)
        Me.rbmConfigHelp.Items.Add(Me.rbbSupport)
        Me.rbmConfigHelp.Items.Add(Me.rbbHelpAbout)
        Me.rbmConfigHelp.Name = "rbmConfigHelp"
        Me.rbmConfigHelp.SmallImage = CType(resources.GetObject("rbmConfigHelp.SmallImage"), System.Drawing.Image)
        Me.rbmConfigHelp.ToolTip = "Help Menu"
        '
        'rbbHelpUpdate
        '
        Me.rbbHelpUpdate.Name = "rbbHelpUpdate"
        Me.rbbHelpUpdate.SmallImage = CType(resources.GetObject("rbbHelpUpdate.SmallImage"), System.Drawing.Image)
        Me.rbbHelpUpdate.Text = "&SoilMate Update"
        Me.rbbHelpUpdate.ToolTip = "Open SoilMate Update webpage in the browser"
        '
        'rbsHelpUpdate
        '
        Me.rbsHelpUpdate.Name = "rbsHelpUpdate"
        '
        'rbbHelpHelpTopics
        '
        Me.rbbHelpHelpTopics.Name = "rbbHelpHelpTopics"
        Me.rbbHelpHelpTopics.SmallImage = CType(resources.GetObject("rbbHelpHelpTopics.SmallImage"), System.Drawing.Image)
        Me.rbbHelpHelpTopics.Text = "&Help Topics"
        Me.rbbHelpHelpTopics.ToolTip = "Help Topics"
        '
        'rbbHelpInformationLibrary
        '
        Me.rbbHelpInformationLibrary.Name = "rbbHelpInformationLibrary"
        Me.rbbHelpInformationLibrary.SmallImage = CType(resources.GetObject("rbbHelpInformationLibrary.SmallImage"), System.Drawing.Image)
        Me.rbbHelpInformationLibrary.Text = "&Information Library"
        Me.rbbHelpInformationLibrary.ToolTip = "Information Library"
        '
        'rbsAbout
        '
        Me.rbsAbout.Name = "rbsAbout"
        Me.rbsAbout.Visible = False
        '
        'rbbDatabaseUpdater
        '
        Me.rbbDatabaseUpdater.Name = "rbbDatabaseUpdater"
        Me.rbbDatabaseUpdater.SmallImage = CType(resources.GetObject("rbbDatabaseUpdater.SmallImage"), System.Drawing.Image)
        Me.rbbDatabaseUpdater.Text = "Database Updater"
        '
        'rbsHelpInformationLibrary
        '
        Me.rbsHelpInformationLibrary.Name = "rbsHelpInformationLibrary"
        '
        'rbbOnline
        '
        Me.rbbOnline.Name = "rbbOnline"
        Me.rbbOnline.SmallImage = CType(resources.GetObject("rbbOnline.SmallImage"), System.Drawing.Image)
        Me.rbbOnline.Text = "Online Support Assistant"
        Me.rbbOnline.ToolTip = "Contact support now for immediate assistance"
        '
        'rbbSupport
        '
        Me.rbbSupport.Name = "rbbSupport"
        Me.rbbSupport.SmallImage = CType(resources.GetObject("rbbSupport.SmallImage"), System.Drawing.Image)
        Me.rbbSupport.Text = "Quick Support App"
        Me.rbbSupport.ToolTip = "Launch Quick Support App"
        '
        'rbbHelpAbout
        '
        Me.rbbHelpAbout.Name = "rbbHelpAbout"
        Me.rbbHelpAbout.SmallImage = CType(resources.GetObject("rbbHelpAbout.SmallImage"), System.Drawing.Image)
        Me.rbbHelpAbout.Text = "&About"
        Me.rbbHelpAbout.ToolTip = "About SoilMate"
        '
        'qatMain
        '
        Me.qatMain.Name = "qatMain"
        '
        'rbtTools
        '
        Me.rbtTools.Groups.Add(Me.rbgBarcode)
        Me.rbtTools.Groups.Add(Me.rbgDatabase)
        Me.rbtTools.Groups.Add(Me.rbgApplication)
        Me.rbtTools.Groups.Add(Me.rbgAdminRefData)
        Me.rbtTools.Groups.Add(Me.rbgCP)
        Me.rbtTools.Groups.Add(Me.rbg3rdParty)
        Me.rbtTools.Name = "rbtTools"
        Me.rbtTools.Text = "&Tools"
        '
        'rbgBarcode
        '
        Me.rbgBarcode.Items.Add(Me.rbbToolsDownloadBarcodes)
        Me.rbgBarcode.Name = "rbgBarcode"
        Me.rbgBarcode.Text = "Barcode"
        '
        'rbbToolsDownloadBarcodes
        '
        Me.rbbToolsDownloadBarcodes.LargeImage = CType(resources.GetObject("rbbToolsDownloadBarcodes.LargeImage"), System.Drawing.Image)
        Me.rbbToolsDownloadBarcodes.Name = "rbbToolsDownloadBarcodes"
        Me.rbbToolsDownloadBarcodes.SmallImage = CType(resources.GetObject("rbbToolsDownloadBarcodes.SmallImage"), System.Drawing.Image)
        Me.rbbToolsDownloadBarcodes.Text = "Download Barcodes"
        Me.rbbToolsDownloadBarcodes.ToolTip = "Download Barcodes"
        '
        'rbgDatabase
        '
        Me.rbgDatabase.Items.Add(Me.rbbToolsBackupRestore)
        Me.rbgDatabase.Items.Add(Me.rbbToolsUploadDatabase)
        Me.rbgDatabase.Items.Add(Me.rbbToolsDownloadDatabase)
        Me.rbgDatabase.Name = "rbgDatabase"
        Me.rbgDatabase.Text = "Database"
        '
        'rbbToolsBackupRestore
        '
        Me.rbbToolsBackupRestore.LargeImage = CType(resources.GetObject("rbbToolsBackupRestore.LargeImage"), System.Drawing.Image)
        Me.rbbToolsBackupRestore.Name = "rbbToolsBackupRestore"
        Me.rbbToolsBackupRestore.SmallImage = CType(resources.GetObject("rbbToolsBackupRestore.SmallImage"), System.Drawing.Image)
        Me.rbbToolsBackupRestore.Text = "Backup and Restore"
        Me.rbbToolsBackupRestore.ToolTip = "Backup/Restore Database"
        '
        'rbbToolsUploadDatabase
        '
        Me.rbbToolsUploadDatabase.LargeImage = CType(resources.GetObject("rbbToolsUploadDatabase.LargeImage"), System.Drawing.Image)
        Me.rbbToolsUploadDatabase.Name = "rbbToolsUploadDatabase"
        Me.rbbToolsUploadDatabase.SmallImage = CType(resources.GetObject("rbbToolsUploadDatabase.SmallImage"), System.Drawing.Image)
        Me.rbbToolsUploadDatabase.Text = "Upload Database"
        Me.rbbToolsUploadDatabase.ToolTip = "Upload Database"
        '
        'rbbToolsDownloadDatabase
        '
        Me.rbbToolsDownloadDatabase.LargeImage = CType(resources.GetObject("rbbToolsDownloadDatabase.LargeImage"), System.Drawing.Image)
        Me.rbbToolsDownloadDatabase.Name = "rbbToolsDownloadDatabase"
        Me.rbbToolsDownloadDatabase.SmallImage = CType(resources.GetObject("rbbToolsDownloadDatabase.SmallImage"), System.Drawing.Image)
        Me.rbbToolsDownloadDatabase.Text = "Download Database"
        Me.rbbToolsDownloadDatabase.ToolTip = "Download Database"
        '
        'rbgApplication
        '
        Me.rbgApplication.Items.Add(Me.rbbToolsChangePassword)
        Me.rbgApplication.Items.Add(Me.rbbToolsUpdateLicence)
        Me.rbgApplication.Items.Add(Me.rbbToolsLiveUpdate)
        Me.rbgApplication.Items.Add(Me.rbbToolsWebImport)
        Me.rbgApplication.Items.Add(Me.rbsToolsWebImport)
        Me.rbgApplication.Items.Add(Me.rbbToolsGetAppComments)
        Me.rbgApplication.Items.Add(Me.rbbToolsGetTimingComments)
        Me.rbgApplication.Items.Add(Me.rbsToolsGetTimingComments)
        Me.rbgApplication.Items.Add(Me.rbcToolsUseWebServiceForBarcode)
        Me.rbgApplication.Items.Add(Me.rbcToolsMaximiseRecommendationScreen)
        Me.rbgApplication.Name = "rbgApplication"
        Me.rbgApplication.Text = "Application"
        '
        'rbbToolsChangePassword
        '
        Me.rbbToolsChangePassword.LargeImage = CType(resources.GetObject("rbbToolsChangePassword.LargeImage"), System.Drawing.Image)
        Me.rbbToolsChangePassword.Name = "rbbToolsChangePassword"
        Me.rbbToolsChangePassword.SmallImage = CType(resources.GetObject("rbbToolsChangePassword.SmallImage"), System.Drawing.Image)
        Me.rbbToolsChangePassword.Text = "Change Password"
        Me.rbbToolsChangePassword.ToolTip = "Change SoilMate user password"
        '
        'rbbToolsUpdateLicence
        '
        Me.rbbToolsUpdateLicence.LargeImage = CType(resources.GetObject("rbbToolsUpdateLicence.LargeImage"), System.Drawing.Image)
        Me.rbbToolsUpdateLicence.Name = "rbbToolsUpdateLicence"
        Me.rbbToolsUpdateLicence.SmallImage = CType(resources.GetObject("rbbToolsUpdateLicence.SmallImage"), System.Drawing.Image)
        Me.rbbToolsUpdateLicence.Text = "Update Licence"
        Me.rbbToolsUpdateLicence.ToolTip = "Update SoilMate Licence"
        '
        'rbbToolsLiveUpdate
        '
        Me.rbbToolsLiveUpdate.LargeImage = CType(resources.GetObject("rbbToolsLiveUpdate.LargeImage"), System.Drawing.Image)
        Me.rbbToolsLiveUpdate.Name = "rbbToolsLiveUpdate"
        Me.rbbToolsLiveUpdate.SmallImage = CType(resources.GetObject("rbbToolsLiveUpdate.SmallImage"), System.Drawing.Image)
        Me.rbbToolsLiveUpdate.Text = "Live Reference Data Update"
        Me.rbbToolsLiveUpdate.ToolTip = "Connect to DaltaRex's website to get latest reference data."
        '
        'rbbToolsWebImport
        '
        Me.rbbToolsWebImport.LargeImage = CType(resources.GetObject("rbbToolsWebImport.LargeImage"), System.Drawing.Image)
        Me.rbbToolsWebImport.Name = "rbbToolsWebImport"
        Me.rbbToolsWebImport.SmallImage = CType(resources.GetObject("rbbToolsWebImport.SmallImage"), System.Drawing.Image)
        Me.rbbToolsWebImport.Text = "Import Reference Data"
        Me.rbbToolsWebImport.ToolTip = "Import reference data packaged file."
        '
        'rbsToolsWebImport
        '
        Me.rbsToolsWebImport.Name = "rbsToolsWebImport"
        '
        'rbbToolsGetAppComments
        '
        Me.rbbToolsGetAppComments.LargeImage = CType(resources.GetObject("rbbToolsGetAppComments.LargeImage"), System.Drawing.Image)
        Me.rbbToolsGetAppComments.Name = "rbbToolsGetAppComments"
        Me.rbbToolsGetAppComments.SmallImage = CType(resources.GetObject("rbbToolsGetAppComments.SmallImage"), System.Drawing.Image)
        Me.rbbToolsGetAppComments.Text = "Get Application Comments"
        Me.rbbToolsGetAppComments.ToolTip = "Get Latest Application Comments"
        '
        'rbbToolsGetTimingComments
        '
        Me.rbbToolsGetTimingComments.LargeImage = CType(resources.GetObject("rbbToolsGetTimingComments.LargeImage"), System.Drawing.Image)
        Me.rbbToolsGetTimingComments.Name = "rbbToolsGetTimingComments"
        Me.rbbToolsGetTimingComments.SmallImage = CType(resources.GetObject("rbbToolsGetTimingComments.SmallImage"), System.Drawing.Image)
        Me.rbbToolsGetTimingComments.Text = "Get Timing Comments"
        Me.rbbToolsGetTimingComments.ToolTip = "Get Latest Timing Comments"
        '
        'rbsToolsGetTimingComments
        '
        Me.rbsToolsGetTimingComments.Name = "rbsToolsGetTimingComments"
        '
        'rbcToolsUseWebServiceForBarcode
        '
        Me.rbcToolsUseWebServiceForBarcode.Name = "rbcToolsUseWebServiceForBarcode"
        Me.rbcToolsUseWebServiceForBarcode.Text = "Web Service for Barcode"
        Me.rbcToolsUseWebServiceForBarcode.ToolTip = "Use Web Service for Barcode Download"
        '
        'rbcToolsMaximiseRecommendationScreen
        '
        Me.rbcToolsMaximiseRecommendationScreen.Name = "rbcToolsMaximiseRecommendationScreen"
        Me.rbcToolsMaximiseRecommendationScreen.Text = "Max Recommendation Screen"
        Me.rbcToolsMaximiseRecommendationScreen.ToolTip = "Maximise Recommendation Screen by default"
        '
        'rbgAdminRefData
        '
        Me.rbgAdminRefData.Items.Add(Me.rbtUsername)
        Me.rbgAdminRefData.Items.Add(Me.rbtPassword)
        Me.rbgAdminRefData.Items.Add(Me.rbUpdateRefData)
        Me.rbgAdminRefData.Name = "rbgAdminRefData"
        Me.rbgAdminRefData.Text = "Update Reference Data"
        Me.rbgAdminRefData.Visible = False
        '
        'rbtUsername
        '
        Me.rbtUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtUsername.Label = "Username"
        Me.rbtUsername.Name = "rbtUsername"
        '
        'rbtPassword
        '
        Me.rbtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtPassword.Label = "Password"
        Me.rbtPassword.Name = "rbtPassword"
        Me.rbtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'rbUpdateRefData
        '
        Me.rbUpdateRefData.LargeImage = CType(resources.GetObject("rbUpdateRefData.LargeImage"), System.Drawing.Image)
        Me.rbUpdateRefData.Name = "rbUpdateRefData"
        Me.rbUpdateRefData.SmallImage = CType(resources.GetObject("rbUpdateRefData.SmallImage"), System.Drawing.Image)
        Me.rbUpdateRefData.Text = "Update"
        '
        'rbgCP
        '
        Me.rbgCP.Items.Add(Me.rbbToolsSync)
        Me.rbgCP.Items.Add(Me.rbbToolsResetCPClock)
        Me.rbgCP.Items.Add(Me.rbbToolsDownloadToCentralDB)
        Me.rbgCP.Items.Add(Me.rbbToolsUploadToCentralDB)
        Me.rbgCP.Items.Add(Me.rbbToolsOpen)
        Me.rbgCP.Name = "rbgCP"
        Me.rbgCP.Text = "CornerPost"
        Me.rbgCP.Visible = False
        '
        'rbbToolsSync
        '
        Me.rbbToolsSync.Name = "rbbToolsSync"
        Me.rbbToolsSync.SmallImage = My.Resources.Resources.recycle
        Me.rbbToolsSync.Text = "Sync"
        Me.rbbToolsSync.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbbToolsResetCPClock
        '
        Me.rbbToolsResetCPClock.Name = "rbbToolsResetCPClock"
        Me.rbbToolsResetCPClock.SmallImage = My.Resources.Resources.clock_refresh
        Me.rbbToolsResetCPClock.Text = "Reset Sync Clock"
        Me.rbbToolsResetCPClock.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbbToolsDownloadToCentralDB
        '
        Me.rbbToolsDownloadToCentralDB.LargeImage = CType(resources.GetObject("rbbToolsDownloadToCentralDB.LargeImage"), System.Drawing.Image)
        Me.rbbToolsDownloadToCentralDB.Name = "rbbToolsDownloadToCentralDB"
        Me.rbbToolsDownloadToCentralDB.SmallImage = CType(resources.GetObject("rbbToolsDownloadToCentralDB.SmallImage"), System.Drawing.Image)
        Me.rbbToolsDownloadToCentralDB.Text = "Download from CornerPost"
        Me.rbbToolsDownloadToCentralDB.Visible = False
        '
        'rbbToolsUploadToCentralDB
        '
        Me.rbbToolsUploadToCentralDB.LargeImage = My.Resources.Resources.uploadIcon1
        Me.rbbToolsUploadToCentralDB.Name = "rbbToolsUploadToCentralDB"
        Me.rbbToolsUploadToCentralDB.SmallImage = My.Resources.Resources.uploadIcon
        Me.rbbToolsUploadToCentralDB.Text = "Upload Data to CornerPost"
        Me.rbbToolsUploadToCentralDB.Visible = False
        '
        'rbbToolsOpen
        '
        Me.rbbToolsOpen.LargeImage = CType(resources.GetObject("rbbToolsOpen.LargeImage"), System.Drawing.Image)
        Me.rbbToolsOpen.Name = "rbbToolsOpen"
        Me.rbbToolsOpen.SmallImage = CType(resources.GetObject("rbbToolsOpen.SmallImage"), System.Drawing.Image)
        Me.rbbToolsOpen.Text = "Open Database"
        '
        'rbg3rdParty
        '
        Me.rbg3rdParty.Items.Add(Me.rbbSST)
        Me.rbg3rdParty.Name = "rbg3rdParty"
        Me.rbg3rdParty.Text = "3rd Party Apps"
        Me.rbg3rdParty.Visible = False
        '
        'rbbSST
        '
        Me.rbbSST.LargeImage = My.Resources.Resources.sst_Export1
        Me.rbbSST.Name = "rbbSST"
        Me.rbbSST.SmallImage = My.Resources.Resources.sst_Export1
        Me.rbbSST.Text = "Export To SST"
        '
        'rbtFormat
        '
        Me.rbtFormat.Groups.Add(Me.rbgGraphColours)
        Me.rbtFormat.Groups.Add(Me.rbgPrintingSetting)
        Me.rbtFormat.Groups.Add(Me.rbgComment)
        Me.rbtFormat.Groups.Add(Me.rbgGpsCoordinatesSystem)
        Me.rbtFormat.Name = "rbtFormat"
        Me.rbtFormat.Text = "&Settings"
        '
        'rbgGraphColours
        '
        Me.rbgGraphColours.Items.Add(Me.rbmFormatSoilHealth)
        Me.rbgGraphColours.Items.Add(Me.rbmFormatNutrient)
        Me.rbgGraphColours.Items.Add(Me.rbmFormatAnalyteStatus)
        Me.rbgGraphColours.Name = "rbgGraphColours"
        Me.rbgGraphColours.Text = "Graph Colours"
        '
        'rbmFormatSoilHealth
        '
        Me.rbmFormatSoilHealth.Items.Add(Me.rbbFormatSoilHealth1)
        Me.rbmFormatSoilHealth.Items.Add(Me.rbbFormatSoilHealth2)
        Me.rbmFormatSoilHealth.Items.Add(Me.rbbFormatSoilHealth3)
        Me.rbmFormatSoilHealth.Items.Add(Me.rbbFormatSoilHealth4)
        Me.rbmFormatSoilHealth.Items.Add(Me.rbbFormatSoilHealth5)
        Me.rbmFormatSoilHealth.Items.Add(Me.rbbFormatSoilHealthDefaultColor)
        Me.rbmFormatSoilHealth.Name = "rbmFormatSoilHealth"
        Me.rbmFormatSoilHealth.SmallImage = CType(resources.GetObject("rbmFormatSoilHealth.SmallImage"), System.Drawing.Image)
        Me.rbmFormatSoilHealth.Text = "Soil Health"
        Me.rbmFormatSoilHealth.ToolTip = "Set Soil Health Colours"
        '
        'rbbFormatSoilHealth1
        '
        Me.rbbFormatSoilHealth1.AutomaticColor = System.Drawing.Color.Red
        Me.rbbFormatSoilHealth1.Color = System.Drawing.Color.Red
        Me.rbbFormatSoilHealth1.DefaultColor = System.Drawing.Color.Red
        Me.rbbFormatSoilHealth1.Name = "rbbFormatSoilHealth1"
        Me.rbbFormatSoilHealth1.ShowAutomaticColor = True
        Me.rbbFormatSoilHealth1.SmallImage = CType(resources.GetObject("rbbFormatSoilHealth1.SmallImage"), System.Drawing.Image)
        Me.rbbFormatSoilHealth1.Text = "Too Low"
        '
        'rbbFormatSoilHealth2
        '
        Me.rbbFormatSoilHealth2.AutomaticColor = System.Drawing.Color.Salmon
        Me.rbbFormatSoilHealth2.Color = System.Drawing.Color.Salmon
        Me.rbbFormatSoilHealth2.DefaultColor = System.Drawing.Color.Salmon
        Me.rbbFormatSoilHealth2.Name = "rbbFormatSoilHealth2"
        Me.rbbFormatSoilHealth2.ShowAutomaticColor = True
        Me.rbbFormatSoilHealth2.SmallImage = CType(resources.GetObject("rbbFormatSoilHealth2.SmallImage"), System.Drawing.Image)
        Me.rbbFormatSoilHealth2.Text = "Low"
        '
        'rbbFormatSoilHealth3
        '
        Me.rbbFormatSoilHealth3.AutomaticColor = System.Drawing.Color.LightBlue
        Me.rbbFormatSoilHealth3.Color = System.Drawing.Color.LightBlue
        Me.rbbFormatSoilHealth3.DefaultColor = System.Drawing.Color.LightBlue
        Me.rbbFormatSoilHealth3.Name = "rbbFormatSoilHealth3"
        Me.rbbFormatSoilHealth3.ShowAutomaticColor = True
        Me.rbbFormatSoilHealth3.SmallImage = CType(resources.GetObject("rbbFormatSoilHealth3.SmallImage"), System.Drawing.Image)
        Me.rbbFormatSoilHealth3.Text = "Satisfactory"
        '
        'rbbFormatSoilHealth4
        '
        Me.rbbFormatSoilHealth4.AutomaticColor = System.Drawing.Color.Salmon
        Me.rbbFormatSoilHealth4.Color = System.Drawing.Color.Salmon
        Me.rbbFormatSoilHealth4.DefaultColor = System.Drawing.Color.Salmon
        Me.rbbFormatSoilHealth4.Name = "rbbFormatSoilHealth4"
        Me.rbbFormatSoilHealth4.ShowAutomaticColor = True
        Me.rbbFormatSoilHealth4.SmallImage = CType(resources.GetObject("rbbFormatSoilHealth4.SmallImage"), System.Drawing.Image)
        Me.rbbFormatSoilHealth4.Text = "High"
        '
        'rbbFormatSoilHealth5
        '
        Me.rbbFormatSoilHealth5.AutomaticColor = System.Drawing.Color.Red
        Me.rbbFormatSoilHealth5.Color = System.Drawing.Color.Red
        Me.rbbFormatSoilHealth5.DefaultColor = System.Drawing.Color.Red
        Me.rbbFormatSoilHealth5.Name = "rbbFormatSoilHealth5"
        Me.rbbFormatSoilHealth5.ShowAutomaticColor = True
        Me.rbbFormatSoilHealth5.SmallImage = CType(resources.GetObject("rbbFormatSoilHealth5.SmallImage"), System.Drawing.Image)
        Me.rbbFormatSoilHealth5.Text = "Too High"
        '
        'rbbFormatSoilHealthDefaultColor
        '
        Me.rbbFormatSoilHealthDefaultColor.Name = "rbbFormatSoilHealthDefaultColor"
        Me.rbbFormatSoilHealthDefaultColor.Text = "&Default Color"
        Me.rbbFormatSoilHealthDefaultColor.ToolTip = "Reset to default color"
        '
        'rbmFormatNutrient
        '
        Me.rbmFormatNutrient.Items.Add(Me.rbbFormatNutrient1)
        Me.rbmFormatNutrient.Items.Add(Me.rbbFormatNutrient2)
        Me.rbmFormatNutrient.Items.Add(Me.rbbFormatNutrient3)
        Me.rbmFormatNutrient.Items.Add(Me.rbbFormatNutrient4)
        Me.rbmFormatNutrient.Items.Add(Me.rbbFormatNutrient5)
        Me.rbmFormatNutrient.Items.Add(Me.rbbFormatNutrientDefaultColor)
        Me.rbmFormatNutrient.Name = "rbmFormatNutrient"
        Me.rbmFormatNutrient.SmallImage = CType(resources.GetObject("rbmFormatNutrient.SmallImage"), System.Drawing.Image)
        Me.rbmFormatNutrient.Text = "Nutrient"
        Me.rbmFormatNutrient.ToolTip = "Set Nutrient Colours"
        '
        'rbbFormatNutrient1
        '
        Me.rbbFormatNutrient1.AutomaticColor = System.Drawing.Color.Red
        Me.rbbFormatNutrient1.Color = System.Drawing.Color.Red
        Me.rbbFormatNutrient1.DefaultColor = System.Drawing.Color.Red
        Me.rbbFormatNutrient1.Name = "rbbFormatNutrient1"
        Me.rbbFormatNutrient1.ShowAutomaticColor = True
        Me.rbbFormatNutrient1.SmallImage = CType(resources.GetObject("rbbFormatNutrient1.SmallImage"), System.Drawing.Image)
        Me.rbbFormatNutrient1.Text = "Low"
        '
        'rbbFormatNutrient2
        '
        Me.rbbFormatNutrient2.AutomaticColor = System.Drawing.Color.Salmon
        Me.rbbFormatNutrient2.Color = System.Drawing.Color.Salmon
        Me.rbbFormatNutrient2.DefaultColor = System.Drawing.Color.Salmon
        Me.rbbFormatNutrient2.Name = "rbbFormatNutrient2"
        Me.rbbFormatNutrient2.ShowAutomaticColor = True
        Me.rbbFormatNutrient2.SmallImage = CType(resources.GetObject("rbbFormatNutrient2.SmallImage"), System.Drawing.Image)
        Me.rbbFormatNutrient2.Text = "Marginal"
        '
        'rbbFormatNutrient3
        '
        Me.rbbFormatNutrient3.AutomaticColor = System.Drawing.Color.LightBlue
        Me.rbbFormatNutrient3.Color = System.Drawing.Color.LightBlue
        Me.rbbFormatNutrient3.DefaultColor = System.Drawing.Color.LightBlue
        Me.rbbFormatNutrient3.Name = "rbbFormatNutrient3"
        Me.rbbFormatNutrient3.ShowAutomaticColor = True
        Me.rbbFormatNutrient3.SmallImage = CType(resources.GetObject("rbbFormatNutrient3.SmallImage"), System.Drawing.Image)
        Me.rbbFormatNutrient3.Text = "Sufficient"
        '
        'rbbFormatNutrient4
        '
        Me.rbbFormatNutrient4.AutomaticColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rbbFormatNutrient4.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rbbFormatNutrient4.DefaultColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rbbFormatNutrient4.Name = "rbbFormatNutrient4"
        Me.rbbFormatNutrient4.ShowAutomaticColor = True
        Me.rbbFormatNutrient4.SmallImage = CType(resources.GetObject("rbbFormatNutrient4.SmallImage"), System.Drawing.Image)
        Me.rbbFormatNutrient4.Text = "High"
        '
        'rbbFormatNutrient5
        '
        Me.rbbFormatNutrient5.AutomaticColor = System.Drawing.Color.Yellow
        Me.rbbFormatNutrient5.Color = System.Drawing.Color.Yellow
        Me.rbbFormatNutrient5.DefaultColor = System.Drawing.Color.Yellow
        Me.rbbFormatNutrient5.Name = "rbbFormatNutrient5"
        Me.rbbFormatNutrient5.ShowAutomaticColor = True
        Me.rbbFormatNutrient5.SmallImage = CType(resources.GetObject("rbbFormatNutrient5.SmallImage"), System.Drawing.Image)
        Me.rbbFormatNutrient5.Text = "Excess"
        '
        'rbbFormatNutrientDefaultColor
        '
        Me.rbbFormatNutrientDefaultColor.Name = "rbbFormatNutrientDefaultColor"
        Me.rbbFormatNutrientDefaultColor.Text = "&Default Color"
        Me.rbbFormatNutrientDefaultColor.ToolTip = "Reset to default color"
        '
        'rbmFormatAnalyteStatus
        '
        Me.rbmFormatAnalyteStatus.Items.Add(Me.rbbFormatAnalyteStatus1)
        Me.rbmFormatAnalyteStatus.Items.Add(Me.rbbFormatAnalyteStatus2)
        Me.rbmFormatAnalyteStatus.Items.Add(Me.rbbFormatAnalyteStatus3)
        Me.rbmFormatAnalyteStatus.Items.Add(Me.rbbFormatAnalyteStatus4)
        Me.rbmFormatAnalyteStatus.Items.Add(Me.rbbFormatAnalyteStatus5)
        Me.rbmFormatAnalyteStatus.Items.Add(Me.rbbFormatAnalyteStatusDefaultColor)
        Me.rbmFormatAnalyteStatus.Name = "rbmFormatAnalyteStatus"
        Me.rbmFormatAnalyteStatus.SmallImage = CType(resources.GetObject("rbmFormatAnalyteStatus.SmallImage"), System.Drawing.Image)
        Me.rbmFormatAnalyteStatus.Text = "Analyte Status"
        Me.rbmFormatAnalyteStatus.ToolTip = "Set Analyte Status Colours"
        '
        'rbbFormatAnalyteStatus1
        '
        Me.rbbFormatAnalyteStatus1.AutomaticColor = System.Drawing.Color.Red
        Me.rbbFormatAnalyteStatus1.Color = System.Drawing.Color.Red
        Me.rbbFormatAnalyteStatus1.DefaultColor = System.Drawing.Color.Red
        Me.rbbFormatAnalyteStatus1.Name = "rbbFormatAnalyteStatus1"
        Me.rbbFormatAnalyteStatus1.ShowAutomaticColor = True
        Me.rbbFormatAnalyteStatus1.SmallImage = CType(resources.GetObject("rbbFormatAnalyteStatus1.SmallImage"), System.Drawing.Image)
        Me.rbbFormatAnalyteStatus1.Text = "Low"
        '
        'rbbFormatAnalyteStatus2
        '
        Me.rbbFormatAnalyteStatus2.AutomaticColor = System.Drawing.Color.Yellow
        Me.rbbFormatAnalyteStatus2.Color = System.Drawing.Color.Yellow
        Me.rbbFormatAnalyteStatus2.DefaultColor = System.Drawing.Color.Yellow
        Me.rbbFormatAnalyteStatus2.Name = "rbbFormatAnalyteStatus2"
        Me.rbbFormatAnalyteStatus2.ShowAutomaticColor = True
        Me.rbbFormatAnalyteStatus2.SmallImage = CType(resources.GetObject("rbbFormatAnalyteStatus2.SmallImage"), System.Drawing.Image)
        Me.rbbFormatAnalyteStatus2.Text = "< Optimum"
        '
        'rbbFormatAnalyteStatus3
        '
        Me.rbbFormatAnalyteStatus3.AutomaticColor = System.Drawing.Color.Green
        Me.rbbFormatAnalyteStatus3.Color = System.Drawing.Color.Green
        Me.rbbFormatAnalyteStatus3.DefaultColor = System.Drawing.Color.Green
        Me.rbbFormatAnalyteStatus3.Name = "rbbFormatAnalyteStatus3"
        Me.rbbFormatAnalyteStatus3.ShowAutomaticColor = True
        Me.rbbFormatAnalyteStatus3.SmallImage = CType(resources.GetObject("rbbFormatAnalyteStatus3.SmallImage"), System.Drawing.Image)
        Me.rbbFormatAnalyteStatus3.Text = "Optimum"
        '
        'rbbFormatAnalyteStatus4
        '
        Me.rbbFormatAnalyteStatus4.AutomaticColor = System.Drawing.Color.Yellow
        Me.rbbFormatAnalyteStatus4.Color = System.Drawing.Color.Yellow
        Me.rbbFormatAnalyteStatus4.DefaultColor = System.Drawing.Color.Yellow
        Me.rbbFormatAnalyteStatus4.Name = "rbbFormatAnalyteStatus4"
        Me.rbbFormatAnalyteStatus4.ShowAutomaticColor = True
        Me.rbbFormatAnalyteStatus4.SmallImage = CType(resources.GetObject("rbbFormatAnalyteStatus4.SmallImage"), System.Drawing.Image)
        Me.rbbFormatAnalyteStatus4.Text = "> Optimum"
        '
        'rbbFormatAnalyteStatus5
        '
        Me.rbbFormatAnalyteStatus5.AutomaticColor = System.Drawing.Color.Red
        Me.rbbFormatAnalyteStatus5.Color = System.Drawing.Color.Red
        Me.rbbFormatAnalyteStatus5.DefaultColor = System.Drawing.Color.Red
        Me.rbbFormatAnalyteStatus5.Name = "rbbFormatAnalyteStatus5"
        Me.rbbFormatAnalyteStatus5.ShowAutomaticColor = True
        Me.rbbFormatAnalyteStatus5.SmallImage = CType(resources.GetObject("rbbFormatAnalyteStatus5.SmallImage"), System.Drawing.Image)
        Me.rbbFormatAnalyteStatus5.Text = "High"
        '
        'rbbFormatAnalyteStatusDefaultColor
        '
        Me.rbbFormatAnalyteStatusDefaultColor.Name = "rbbFormatAnalyteStatusDefaultColor"
        Me.rbbFormatAnalyteStatusDefaultColor.Text = "&Default Color"
        Me.rbbFormatAnalyteStatusDefaultColor.ToolTip = "Reset to default color"
        '
        'rbgPrintingSetting
        '
        Me.rbgPrintingSetting.Items.Add(Me.rbmFormatMargins)
        Me.rbgPrintingSetting.Items.Add(Me.rblFormatMargins)
        Me.rbgPrintingSetting.Items.Add(Me.rbbFormatMarginsTop)
        Me.rbgPrintingSetting.Items.Add(Me.rbbFormatMarginsLeft)
        Me.rbgPrintingSetting.Items.Add(Me.rblFormatMargins2)
        Me.rbgPrintingSetting.Items.Add(Me.rbbFormatMarginsBottom)
        Me.rbgPrintingSetting.Items.Add(Me.rbbFormatMarginsRight)
        Me.rbgPrintingSetting.Items.Add(Me.rbsFormatMargins)
        Me.rbgPrintingSetting.Items.Add(Me.rbmFormatPageNumber)
        Me.rbgPrintingSetting.Name = "rbgPrintingSetting"
        Me.rbgPrintingSetting.Text = "Printing Setting"
        '
        'rbmFormatMargins
        '
        Me.rbmFormatMargins.Items.Add(Me.rbbMarginNormal)
        Me.rbmFormatMargins.Items.Add(Me.rbbMarginNarrow)
        Me.rbmFormatMargins.Items.Add(Me.rbbMarginModerate)
        Me.rbmFormatMargins.Items.Add(Me.rbbMarginWide)
        Me.rbmFormatMargins.Items.Add(Me.rbbMarginLarge)
        Me.rbmFormatMargins.LargeImage = CType(resources.GetObject("rbmFormatMargins.LargeImage"), System.Drawing.Image)
        Me.rbmFormatMargins.Name = "rbmFormatMargins"
        Me.rbmFormatMargins.SupportedGroupSizing = C1.Win.C1Ribbon.SupportedGroupSizing.LargeImageOnly
        Me.rbmFormatMargins.Text = "Margins"
        Me.rbmFormatMargins.ToolTip = "Margins"
        '
        'rbbMarginNormal
        '
        Me.rbbMarginNormal.LargeImage = CType(resources.GetObject("rbbMarginNormal.LargeImage"), System.Drawing.Image)
        Me.rbbMarginNormal.Name = "rbbMarginNormal"
        Me.rbbMarginNormal.OwnerDraw = True
        Me.rbbMarginNormal.Tag = "12,12,12,12"
        Me.rbbMarginNormal.Text = "Normal"
        Me.rbbMarginNormal.ToolTip = "Normal"
        '
        'rbbMarginNarrow
        '
        Me.rbbMarginNarrow.LargeImage = CType(resources.GetObject("rbbMarginNarrow.LargeImage"), System.Drawing.Image)
        Me.rbbMarginNarrow.Name = "rbbMarginNarrow"
        Me.rbbMarginNarrow.OwnerDraw = True
        Me.rbbMarginNarrow.Tag = "5,5,5,5"
        Me.rbbMarginNarrow.Text = "Narrow"
        Me.rbbMarginNarrow.ToolTip = "Narrow"
        '
        'rbbMarginModerate
        '
        Me.rbbMarginModerate.LargeImage = CType(resources.GetObject("rbbMarginModerate.LargeImage"), System.Drawing.Image)
        Me.rbbMarginModerate.Name = "rbbMarginModerate"
        Me.rbbMarginModerate.OwnerDraw = True
        Me.rbbMarginModerate.Tag = "12,12,9,9"
        Me.rbbMarginModerate.Text = "Moderate"
        Me.rbbMarginModerate.ToolTip = "Moderate"
        '
        'rbbMarginWide
        '
        Me.rbbMarginWide.LargeImage = CType(resources.GetObject("rbbMarginWide.LargeImage"), System.Drawing.Image)
        Me.rbbMarginWide.Name = "rbbMarginWide"
        Me.rbbMarginWide.OwnerDraw = True
        Me.rbbMarginWide.Tag = "12,12,25,25"
        Me.rbbMarginWide.Text = "Wide"
        Me.rbbMarginWide.ToolTip = "Wide"
        '
        'rbbMarginLarge
        '
        Me.rbbMarginLarge.LargeImage = CType(resources.GetObject("rbbMarginLarge.LargeImage"), System.Drawing.Image)
        Me.rbbMarginLarge.Name = "rbbMarginLarge"
        Me.rbbMarginLarge.OwnerDraw = True
        Me.rbbMarginLarge.Tag = "25,25,25,25"
        Me.rbbMarginLarge.Text = "Large"
        Me.rbbMarginLarge.ToolTip = "Large"
        '
        'rblFormatMargins
        '
        Me.rblFormatMargins.Name = "rblFormatMargins"
        Me.rblFormatMargins.Text = "Margin values for Reports:"
        '
        'rbbFormatMarginsTop
        '
        Me.rbbFormatMarginsTop.Format = "0 mm"
        Me.rbbFormatMarginsTop.Label = "Top:"
        Me.rbbFormatMarginsTop.LabelWidth = 40
        Me.rbbFormatMarginsTop.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.rbbFormatMarginsTop.Name = "rbbFormatMarginsTop"
        Me.rbbFormatMarginsTop.SmallImage = CType(resources.GetObject("rbbFormatMarginsTop.SmallImage"), System.Drawing.Image)
        Me.rbbFormatMarginsTop.TextAreaWidth = 40
        Me.rbbFormatMarginsTop.ToolTip = "Set Top Margins for Reports"
        Me.rbbFormatMarginsTop.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'rbbFormatMarginsLeft
        '
        Me.rbbFormatMarginsLeft.Format = "0 mm"
        Me.rbbFormatMarginsLeft.Label = "Left:"
        Me.rbbFormatMarginsLeft.LabelWidth = 40
        Me.rbbFormatMarginsLeft.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.rbbFormatMarginsLeft.Name = "rbbFormatMarginsLeft"
        Me.rbbFormatMarginsLeft.SmallImage = CType(resources.GetObject("rbbFormatMarginsLeft.SmallImage"), System.Drawing.Image)
        Me.rbbFormatMarginsLeft.TextAreaWidth = 40
        Me.rbbFormatMarginsLeft.ToolTip = "Set Left Margins for Reports"
        Me.rbbFormatMarginsLeft.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'rblFormatMargins2
        '
        Me.rblFormatMargins2.Name = "rblFormatMargins2"
        '
        'rbbFormatMarginsBottom
        '
        Me.rbbFormatMarginsBottom.Format = "0 mm"
        Me.rbbFormatMarginsBottom.Label = "Botttom:"
        Me.rbbFormatMarginsBottom.LabelWidth = 40
        Me.rbbFormatMarginsBottom.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.rbbFormatMarginsBottom.Name = "rbbFormatMarginsBottom"
        Me.rbbFormatMarginsBottom.SmallImage = CType(resources.GetObject("rbbFormatMarginsBottom.SmallImage"), System.Drawing.Image)
        Me.rbbFormatMarginsBottom.TextAreaWidth = 40
        Me.rbbFormatMarginsBottom.ToolTip = "Set Bottom Margins for Reports"
        Me.rbbFormatMarginsBottom.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'rbbFormatMarginsRight
        '
        Me.rbbFormatMarginsRight.Format = "0 mm"
        Me.rbbFormatMarginsRight.Label = "Right:"
        Me.rbbFormatMarginsRight.LabelWidth = 40
        Me.rbbFormatMarginsRight.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.rbbFormatMarginsRight.Name = "rbbFormatMarginsRight"
        Me.rbbFormatMarginsRight.SmallImage = CType(resources.GetObject("rbbFormatMarginsRight.SmallImage"), System.Drawing.Image)
        Me.rbbFormatMarginsRight.TextAreaWidth = 40
        Me.rbbFormatMarginsRight.ToolTip = "Set Right Margins for Reports"
        Me.rbbFormatMarginsRight.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'rbsFormatMargins
        '
        Me.rbsFormatMargins.Name = "rbsFormatMargins"
        '
        'rbmFormatPageNumber
        '
        Me.rbmFormatPageNumber.Items.Add(Me.rbbPageNumberNo)
        Me.rbmFormatPageNumber.Items.Add(Me.rbbPageNumberDefault)
        Me.rbmFormatPageNumber.LargeImage = CType(resources.GetObject("rbmFormatPageNumber.LargeImage"), System.Drawing.Image)
        Me.rbmFormatPageNumber.Name = "rbmFormatPageNumber"
        Me.rbmFormatPageNumber.SmallImage = CType(resources.GetObject("rbmFormatPageNumber.SmallImage"), System.Drawing.Image)
        Me.rbmFormatPageNumber.Text = "Page Number"
        Me.rbmFormatPageNumber.ToolTip = "Page Number"
        '
        'rbbPageNumberNo
        '
        Me.rbbPageNumberNo.Name = "rbbPageNumberNo"
        Me.rbbPageNumberNo.Text = "&No Page Number"
        Me.rbbPageNumberNo.ToggleGroupName = "PageNumber"
        Me.rbbPageNumberNo.ToolTip = "Suppress page numbers in Reports"
        '
        'rbbPageNumberDefault
        '
        Me.rbbPageNumberDefault.Name = "rbbPageNumberDefault"
        Me.rbbPageNumberDefault.Text = "&Default Page Number"
        Me.rbbPageNumberDefault.ToggleGroupName = "PageNumber"
        Me.rbbPageNumberDefault.ToolTip = "Show default page number in Reports"
        '
        'rbgComment
        '
        Me.rbgComment.Items.Add(Me.rbbFormatAdviserCommentFont)
        Me.rbgComment.Name = "rbgComment"
        Me.rbgComment.Text = "Comment"
        '
        'rbbFormatAdviserCommentFont
        '
        Me.rbbFormatAdviserCommentFont.LargeImage = CType(resources.GetObject("rbbFormatAdviserCommentFont.LargeImage"), System.Drawing.Image)
        Me.rbbFormatAdviserCommentFont.Name = "rbbFormatAdviserCommentFont"
        Me.rbbFormatAdviserCommentFont.SmallImage = CType(resources.GetObject("rbbFormatAdviserCommentFont.SmallImage"), System.Drawing.Image)
        Me.rbbFormatAdviserCommentFont.Tag = ""
        Me.rbbFormatAdviserCommentFont.Text = "Default Adviser Comment Font"
        Me.rbbFormatAdviserCommentFont.ToolTip = "Set the default font for for adviser comment"
        '
        'rbgGpsCoordinatesSystem
        '
        Me.rbgGpsCoordinatesSystem.Items.Add(Me.rbcFormatGPSFormat)
        Me.rbgGpsCoordinatesSystem.Items.Add(Me.rbcFormatGPSDatum)
        Me.rbgGpsCoordinatesSystem.Items.Add(Me.rbcFormatGPSGrid)
        Me.rbgGpsCoordinatesSystem.Items.Add(Me.rbbFormatDefaultGPSCoordinates)
        Me.rbgGpsCoordinatesSystem.Name = "rbgGpsCoordinatesSystem"
        Me.rbgGpsCoordinatesSystem.Text = "GPS Coordinates System"
        '
        'rbcFormatGPSFormat
        '
        Me.rbcFormatGPSFormat.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.rbcFormatGPSFormat.Label = "Format: "
        Me.rbcFormatGPSFormat.LabelWidth = 40
        Me.rbcFormatGPSFormat.Name = "rbcFormatGPSFormat"
        Me.rbcFormatGPSFormat.TextAreaWidth = 120
        Me.rbcFormatGPSFormat.ToolTip = "Set GPS Coordinates Format"
        '
        'rbcFormatGPSDatum
        '
        Me.rbcFormatGPSDatum.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.rbcFormatGPSDatum.Label = "Datum:"
        Me.rbcFormatGPSDatum.LabelWidth = 40
        Me.rbcFormatGPSDatum.Name = "rbcFormatGPSDatum"
        Me.rbcFormatGPSDatum.TextAreaWidth = 120
        Me.rbcFormatGPSDatum.ToolTip = "Set GPS Coordinates Datum"
        '
        'rbcFormatGPSGrid
        '
        Me.rbcFormatGPSGrid.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.rbcFormatGPSGrid.Label = "Grid:"
        Me.rbcFormatGPSGrid.LabelWidth = 40
        Me.rbcFormatGPSGrid.Name = "rbcFormatGPSGrid"
        Me.rbcFormatGPSGrid.TextAreaWidth = 120
        Me.rbcFormatGPSGrid.ToolTip = "Set GPS Coordinates Grid"
        '
        'rbbFormatDefaultGPSCoordinates
        '
        Me.rbbFormatDefaultGPSCoordinates.LargeImage = CType(resources.GetObject("rbbFormatDefaultGPSCoordinates.LargeImage"), System.Drawing.Image)
        Me.rbbFormatDefaultGPSCoordinates.Name = "rbbFormatDefaultGPSCoordinates"
        Me.rbbFormatDefaultGPSCoordinates.SmallImage = CType(resources.GetObject("rbbFormatDefaultGPSCoordinates.SmallImage"), System.Drawing.Image)
        Me.rbbFormatDefaultGPSCoordinates.Text = "Default GPS Coordinates"
        '
        'rbtReport
        '
        Me.rbtReport.Groups.Add(Me.rbgAdviserGraphics)
        Me.rbtReport.Groups.Add(Me.rbgGeneration)
        Me.rbtReport.Groups.Add(Me.rbgTrendToExcel)
        Me.rbtReport.Name = "rbtReport"
        Me.rbtReport.Text = "&Reports"
        '
        'rbgAdviserGraphics
        '
        Me.rbgAdviserGraphics.Items.Add(Me.rbbReportsDealerBitmap1)
        Me.rbgAdviserGraphics.Items.Add(Me.rbbReportsDealerBitmap2)
        Me.rbgAdviserGraphics.Items.Add(Me.rbbReportsDealerBitmap3)
        Me.rbgAdviserGraphics.Name = "rbgAdviserGraphics"
        Me.rbgAdviserGraphics.Text = "Adviser Graphics"
        '
        'rbbReportsDealerBitmap1
        '
        Me.rbbReportsDealerBitmap1.Items.Add(Me.rbbReportsDealerBitmap1Clear)
        Me.rbbReportsDealerBitmap1.LargeImage = CType(resources.GetObject("rbbReportsDealerBitmap1.LargeImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap1.Name = "rbbReportsDealerBitmap1"
        Me.rbbReportsDealerBitmap1.SmallImage = CType(resources.GetObject("rbbReportsDealerBitmap1.SmallImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap1.Text = "Dealer Bitmap 1"
        Me.rbbReportsDealerBitmap1.ToolTip = "No Dealer Bitmap"
        '
        'rbbReportsDealerBitmap1Clear
        '
        Me.rbbReportsDealerBitmap1Clear.Name = "rbbReportsDealerBitmap1Clear"
        Me.rbbReportsDealerBitmap1Clear.SmallImage = CType(resources.GetObject("rbbReportsDealerBitmap1Clear.SmallImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap1Clear.Text = "&Clear"
        '
        'rbbReportsDealerBitmap2
        '
        Me.rbbReportsDealerBitmap2.Items.Add(Me.rbbReportsDealerBitmap2Clear)
        Me.rbbReportsDealerBitmap2.LargeImage = CType(resources.GetObject("rbbReportsDealerBitmap2.LargeImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap2.Name = "rbbReportsDealerBitmap2"
        Me.rbbReportsDealerBitmap2.SmallImage = CType(resources.GetObject("rbbReportsDealerBitmap2.SmallImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap2.Text = "Dealer Bitmap 2"
        Me.rbbReportsDealerBitmap2.ToolTip = "No Dealer Bitmap"
        '
        'rbbReportsDealerBitmap2Clear
        '
        Me.rbbReportsDealerBitmap2Clear.Name = "rbbReportsDealerBitmap2Clear"
        Me.rbbReportsDealerBitmap2Clear.SmallImage = CType(resources.GetObject("rbbReportsDealerBitmap2Clear.SmallImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap2Clear.Text = "&Clear"
        '
        'rbbReportsDealerBitmap3
        '
        Me.rbbReportsDealerBitmap3.Items.Add(Me.rbbReportsDealerBitmap3Clear)
        Me.rbbReportsDealerBitmap3.LargeImage = CType(resources.GetObject("rbbReportsDealerBitmap3.LargeImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap3.Name = "rbbReportsDealerBitmap3"
        Me.rbbReportsDealerBitmap3.SmallImage = CType(resources.GetObject("rbbReportsDealerBitmap3.SmallImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap3.Text = "Dealer Bitmap 3"
        Me.rbbReportsDealerBitmap3.ToolTip = "No Dealer Bitmap"
        '
        'rbbReportsDealerBitmap3Clear
        '
        Me.rbbReportsDealerBitmap3Clear.Name = "rbbReportsDealerBitmap3Clear"
        Me.rbbReportsDealerBitmap3Clear.SmallImage = CType(resources.GetObject("rbbReportsDealerBitmap3Clear.SmallImage"), System.Drawing.Image)
        Me.rbbReportsDealerBitmap3Clear.Text = "&Clear"
        '
        'rbgGeneration
        '
        Me.rbgGeneration.Items.Add(Me.rbbReportsPrintBatchRecommendation)
        Me.rbgGeneration.Items.Add(Me.rbbReportsFertilizerSummary)
        Me.rbgGeneration.Items.Add(Me.rbbReportsPaddockPlan)
        Me.rbgGeneration.Items.Add(Me.rbbReportsRecommendationLabTestCount)
        Me.rbgGeneration.Items.Add(Me.rbmReportsLabLabel)
        Me.rbgGeneration.Name = "rbgGeneration"
        Me.rbgGeneration.Text = "Reports Generation"
        '
        'rbbReportsPrintBatchRecommendation
        '
        Me.rbbReportsPrintBatchRecommendation.LargeImage = CType(resources.GetObject("rbbReportsPrintBatchRecommendation.LargeImage"), System.Drawing.Image)
        Me.rbbReportsPrintBatchRecommendation.Name = "rbbReportsPrintBatchRecommendation"
        Me.rbbReportsPrintBatchRecommendation.SmallImage = CType(resources.GetObject("rbbReportsPrintBatchRecommendation.SmallImage"), System.Drawing.Image)
        Me.rbbReportsPrintBatchRecommendation.Text = "Print Batch Recommendation"
        Me.rbbReportsPrintBatchRecommendation.ToolTip = "Batch Recommendation Print"
        '
        'rbbReportsFertilizerSummary
        '
        Me.rbbReportsFertilizerSummary.LargeImage = CType(resources.GetObject("rbbReportsFertilizerSummary.LargeImage"), System.Drawing.Image)
        Me.rbbReportsFertilizerSummary.Name = "rbbReportsFertilizerSummary"
        Me.rbbReportsFertilizerSummary.SmallImage = CType(resources.GetObject("rbbReportsFertilizerSummary.SmallImage"), System.Drawing.Image)
        Me.rbbReportsFertilizerSummary.Text = "Fertilizer Summary"
        Me.rbbReportsFertilizerSummary.ToolTip = "Fertilizer Summary"
        '
        'rbbReportsPaddockPlan
        '
        Me.rbbReportsPaddockPlan.LargeImage = CType(resources.GetObject("rbbReportsPaddockPlan.LargeImage"), System.Drawing.Image)
        Me.rbbReportsPaddockPlan.Name = "rbbReportsPaddockPlan"
        Me.rbbReportsPaddockPlan.SmallImage = CType(resources.GetObject("rbbReportsPaddockPlan.SmallImage"), System.Drawing.Image)
        Me.rbbReportsPaddockPlan.Text = "Paddock Plan"
        Me.rbbReportsPaddockPlan.ToolTip = "Paddock Plan"
        '
        'rbbReportsRecommendationLabTestCount
        '
        Me.rbbReportsRecommendationLabTestCount.LargeImage = CType(resources.GetObject("rbbReportsRecommendationLabTestCount.LargeImage"), System.Drawing.Image)
        Me.rbbReportsRecommendationLabTestCount.Name = "rbbReportsRecommendationLabTestCount"
        Me.rbbReportsRecommendationLabTestCount.SmallImage = CType(resources.GetObject("rbbReportsRecommendationLabTestCount.SmallImage"), System.Drawing.Image)
        Me.rbbReportsRecommendationLabTestCount.Text = "Recommendation LabTest Count"
        Me.rbbReportsRecommendationLabTestCount.ToolTip = "Recommendation Lab Test Count"
        '
        'rbmReportsLabLabel
        '
        Me.rbmReportsLabLabel.LargeImage = CType(resources.GetObject("rbmReportsLabLabel.LargeImage"), System.Drawing.Image)
        Me.rbmReportsLabLabel.Name = "rbmReportsLabLabel"
        Me.rbmReportsLabLabel.SmallImage = CType(resources.GetObject("rbmReportsLabLabel.SmallImage"), System.Drawing.Image)
        Me.rbmReportsLabLabel.Text = "Lab Label"
        Me.rbmReportsLabLabel.ToolTip = "Lab Label"
        '
        'rbgTrendToExcel
        '
        Me.rbgTrendToExcel.Items.Add(Me.rbbDataExportToExcel)
        Me.rbgTrendToExcel.Items.Add(Me.rbbCottonPetiole)
        Me.rbgTrendToExcel.Items.Add(Me.rbbDorviRen)
        Me.rbgTrendToExcel.Name = "rbgTrendToExcel"
        Me.rbgTrendToExcel.Text = "Export To Excel"
        '
        'rbbDataExportToExcel
        '
        Me.rbbDataExportToExcel.LargeImage = CType(resources.GetObject("rbbDataExportToExcel.LargeImage"), System.Drawing.Image)
        Me.rbbDataExportToExcel.Name = "rbbDataExportToExcel"
        Me.rbbDataExportToExcel.SmallImage = CType(resources.GetObject("rbbDataExportToExcel.SmallImage"), System.Drawing.Image)
        Me.rbbDataExportToExcel.Text = "Export To Excel"
        Me.rbbDataExportToExcel.ToolTip = "Export To Excel"
        '
        'rbbCottonPetiole
        '
        Me.rbbCottonPetiole.LargeImage = CType(resources.GetObject("rbbCottonPetiole.LargeImage"), System.Drawing.Image)
        Me.rbbCottonPetiole.Name = "rbbCottonPetiole"
        Me.rbbCottonPetiole.SmallImage = CType(resources.GetObject("rbbCottonPetiole.SmallImage"), System.Drawing.Image)
        Me.rbbCottonPetiole.Text = "Cotton Petiole Report"
        Me.rbbCottonPetiole.ToolTip = "Cotton Petiole Report"
        '
        'rbbDorviRen
        '
        Me.rbbDorviRen.LargeImage = CType(resources.GetObject("rbbDorviRen.LargeImage"), System.Drawing.Image)
        Me.rbbDorviRen.Name = "rbbDorviRen"
        Me.rbbDorviRen.SmallImage = CType(resources.GetObject("rbbDorviRen.SmallImage"), System.Drawing.Image)
        Me.rbbDorviRen.Text = "DorviRen Template/Report"
        Me.rbbDorviRen.ToolTip = "Export to DorviRen Excel Report"
        Me.rbbDorviRen.Visible = False
        '
        'rbtView
        '
        Me.rbtView.Groups.Add(Me.rbgWindow)
        Me.rbtView.Groups.Add(Me.rbgStyle)
        Me.rbtView.Groups.Add(Me.rbgShowHide)
        Me.rbtView.Name = "rbtView"
        Me.rbtView.Text = "&View"
        '
        'rbgWindow
        '
        Me.rbgWindow.Items.Add(Me.rbbViewShowMainMenu)
        Me.rbgWindow.Items.Add(Me.rbbViewMinimizeAll)
        Me.rbgWindow.Items.Add(Me.rbbViewMaximizeAll)
        Me.rbgWindow.Items.Add(Me.rbbViewCloseAll)
        Me.rbgWindow.Name = "rbgWindow"
        Me.rbgWindow.Text = "Window"
        '
        'rbbViewShowMainMenu
        '
        Me.rbbViewShowMainMenu.LargeImage = CType(resources.GetObject("rbbViewShowMainMenu.LargeImage"), System.Drawing.Image)
        Me.rbbViewShowMainMenu.Name = "rbbViewShowMainMenu"
        Me.rbbViewShowMainMenu.SmallImage = CType(resources.GetObject("rbbViewShowMainMenu.SmallImage"), System.Drawing.Image)
        Me.rbbViewShowMainMenu.Text = "Show Main Menu"
        Me.rbbViewShowMainMenu.ToolTip = "Show Main Menu"
        Me.rbbViewShowMainMenu.Visible = False
        '
        'rbbViewMinimizeAll
        '
        Me.rbbViewMinimizeAll.LargeImage = CType(resources.GetObject("rbbViewMinimizeAll.LargeImage"), System.Drawing.Image)
        Me.rbbViewMinimizeAll.Name = "rbbViewMinimizeAll"
        Me.rbbViewMinimizeAll.SmallImage = CType(resources.GetObject("rbbViewMinimizeAll.SmallImage"), System.Drawing.Image)
        Me.rbbViewMinimizeAll.Text = "Minimize All"
        Me.rbbViewMinimizeAll.ToolTip = "Minimize All Popup Windows"
        '
        'rbbViewMaximizeAll
        '
        Me.rbbViewMaximizeAll.LargeImage = CType(resources.GetObject("rbbViewMaximizeAll.LargeImage"), System.Drawing.Image)
        Me.rbbViewMaximizeAll.Name = "rbbViewMaximizeAll"
        Me.rbbViewMaximizeAll.SmallImage = CType(resources.GetObject("rbbViewMaximizeAll.SmallImage"), System.Drawing.Image)
        Me.rbbViewMaximizeAll.Text = "Maximize All"
        Me.rbbViewMaximizeAll.ToolTip = "Maximize All Popup Windows"
        '
        'rbbViewCloseAll
        '
        Me.rbbViewCloseAll.LargeImage = CType(resources.GetObject("rbbViewCloseAll.LargeImage"), System.Drawing.Image)
        Me.rbbViewCloseAll.Name = "rbbViewCloseAll"
        Me.rbbViewCloseAll.SmallImage = CType(resources.GetObject("rbbViewCloseAll.SmallImage"), System.Drawing.Image)
        Me.rbbViewCloseAll.Text = "Close All"
        Me.rbbViewCloseAll.ToolTip = "Close All Popup Windows"
        '
        'rbgStyle
        '
        Me.rbgStyle.Items.Add(Me.rbgViewStyle)
        Me.rbgStyle.Name = "rbgStyle"
        Me.rbgStyle.Text = "Style"
        '
        'rbgViewStyle
        '
        Me.rbgViewStyle.Items.Add(Me.rbgViewRibbonStyleOffice2007Black)
        Me.rbgViewStyle.Items.Add(Me.rbgViewRibbonStyleOffice2007Blue)
        Me.rbgViewStyle.Items.Add(Me.rbgViewRibbonStyleOffice2007Sliver)
        Me.rbgViewStyle.Name = "rbgViewStyle"
        '
        'rbgViewRibbonStyleOffice2007Black
        '
        Me.rbgViewRibbonStyleOffice2007Black.LargeImage = CType(resources.GetObject("rbgViewRibbonStyleOffice2007Black.LargeImage"), System.Drawing.Image)
        Me.rbgViewRibbonStyleOffice2007Black.Name = "rbgViewRibbonStyleOffice2007Black"
        Me.rbgViewRibbonStyleOffice2007Black.ToolTip = "Office 2007 Black"
        '
        'rbgViewRibbonStyleOffice2007Blue
        '
        Me.rbgViewRibbonStyleOffice2007Blue.LargeImage = CType(resources.GetObject("rbgViewRibbonStyleOffice2007Blue.LargeImage"), System.Drawing.Image)
        Me.rbgViewRibbonStyleOffice2007Blue.Name = "rbgViewRibbonStyleOffice2007Blue"
        Me.rbgViewRibbonStyleOffice2007Blue.ToolTip = "Office 2007 Blue"
        '
        'rbgViewRibbonStyleOffice2007Sliver
        '
        Me.rbgViewRibbonStyleOffice2007Sliver.LargeImage = CType(resources.GetObject("rbgViewRibbonStyleOffice2007Sliver.LargeImage"), System.Drawing.Image)
        Me.rbgViewRibbonStyleOffice2007Sliver.Name = "rbgViewRibbonStyleOffice2007Sliver"
        Me.rbgViewRibbonStyleOffice2007Sliver.ToolTip = "Office 2007 Sliver"
        '
        'rbgShowHide
        '
        Me.rbgShowHide.Items.Add(Me.rbcViewMainMenu)
        Me.rbgShowHide.Items.Add(Me.rbcViewLiveUpdate)
        Me.rbgShowHide.Name = "rbgShowHide"
        Me.rbgShowHide.Text = "Show/Hide"
        '
        'rbcViewMainMenu
        '
        Me.rbcViewMainMenu.Checked = True
        Me.rbcViewMainMenu.Name = "rbcViewMainMenu"
        Me.rbcViewMainMenu.Text = "Main Menu"
        Me.rbcViewMainMenu.ToolTip = "Show Main Menu at Startup"
        Me.rbcViewMainMenu.Visible = False
        '
        'rbcViewLiveUpdate
        '
        Me.rbcViewLiveUpdate.Name = "rbcViewLiveUpdate"
        Me.rbcViewLiveUpdate.Text = "Live Update"
        Me.rbcViewLiveUpdate.ToolTip = "Show Live Update Option at ""Tools"" Tab"
        '
        'rbtForm
        '
        Me.rbtForm.Groups.Add(Me.rbgSampleForms)
        Me.rbtForm.Name = "rbtForm"
        Me.rbtForm.Text = "&Form"
        '
        'rbgSampleForms
        '
        Me.rbgSampleForms.Items.Add(Me.rbmFormSOF)
        Me.rbgSampleForms.Items.Add(Me.rbmFormSIF)
        Me.rbgSampleForms.Items.Add(Me.rbbFormOrderForm)
        Me.rbgSampleForms.Name = "rbgSampleForms"
        Me.rbgSampleForms.Text = "Sample Forms"
        '
        'rbmFormSOF
        '
        Me.rbmFormSOF.LargeImage = CType(resources.GetObject("rbmFormSOF.LargeImage"), System.Drawing.Image)
        Me.rbmFormSOF.Name = "rbmFormSOF"
        Me.rbmFormSOF.SmallImage = CType(resources.GetObject("rbmFormSOF.SmallImage"), System.Drawing.Image)
        Me.rbmFormSOF.Text = "Blank Order Form"
        Me.rbmFormSOF.ToolTip = "Sample Order Forms"
        '
        'rbmFormSIF
        '
        Me.rbmFormSIF.LargeImage = CType(resources.GetObject("rbmFormSIF.LargeImage"), System.Drawing.Image)
        Me.rbmFormSIF.Name = "rbmFormSIF"
        Me.rbmFormSIF.SmallImage = CType(resources.GetObject("rbmFormSIF.SmallImage"), System.Drawing.Image)
        Me.rbmFormSIF.Text = "Blank Information Forms"
        Me.rbmFormSIF.ToolTip = "Sample Information Forms"
        '
        'rbbFormOrderForm
        '
        Me.rbbFormOrderForm.LargeImage = CType(resources.GetObject("rbbFormOrderForm.LargeImage"), System.Drawing.Image)
        Me.rbbFormOrderForm.Name = "rbbFormOrderForm"
        Me.rbbFormOrderForm.SmallImage = CType(resources.GetObject("rbbFormOrderForm.SmallImage"), System.Drawing.Image)
        Me.rbbFormOrderForm.Text = "Order Form"
        Me.rbbFormOrderForm.ToolTip = "SoilMate Order Form"
        '
        'rbtHome
        '
        Me.rbtHome.Groups.Add(Me.rbgSampleOrders)
        Me.rbtHome.Groups.Add(Me.rbgLabResult)
        Me.rbtHome.Groups.Add(Me.rbgInterpretation)
        Me.rbtHome.Groups.Add(Me.rbgRecommendation)
        Me.rbtHome.Groups.Add(Me.rbgReport)
        Me.rbtHome.Groups.Add(Me.rbgData)
        Me.rbtHome.Name = "rbtHome"
        Me.rbtHome.Text = "&Home"
        Me.rbtHome.Visible = False
        '
        'rbgSampleOrders
        '
        Me.rbgSampleOrders.Items.Add(Me.rbmSampleOrders)
        Me.rbgSampleOrders.Items.Add(Me.rbbHomeNewSampleOrder)
        Me.rbgSampleOrders.Items.Add(Me.rbbHomeModifySampleOrder)
        Me.rbgSampleOrders.Items.Add(Me.rbbHomeModifyUploadOrders)
        Me.rbgSampleOrders.Name = "rbgSampleOrders"
        Me.rbgSampleOrders.Text = "Sample Orders"
        '
        'rbmSampleOrders
        '
        Me.rbmSampleOrders.Items.Add(Me.rbnPreLog1)
        Me.rbmSampleOrders.Items.Add(Me.rbnPreLog3)
        Me.rbmSampleOrders.Items.Add(Me.rbnPreLog2)
        Me.rbmSampleOrders.LargeImage = My.Resources.Resources.LabTestNew32
        Me.rbmSampleOrders.Name = "rbmSampleOrders"
        Me.rbmSampleOrders.SmallImage = CType(resources.GetObject("rbmSampleOrders.SmallImage"), System.Drawing.Image)
        Me.rbmSampleOrders.Text = "New Sample Order"
        '
        'rbnPreLog1
        '
        Me.rbnPreLog1.Name = "rbnPreLog1"
        Me.rbnPreLog1.SmallImage = CType(resources.GetObject("rbnPreLog1.SmallImage"), System.Drawing.Image)
        Me.rbnPreLog1.Text = "Single Depth: Same Farm, multi-paddock"
        '
        'rbnPreLog3
        '
        Me.rbnPreLog3.Name = "rbnPreLog3"
        Me.rbnPreLog3.SmallImage = CType(resources.GetObject("rbnPreLog3.SmallImage"), System.Drawing.Image)
        Me.rbnPreLog3.Text = "Single Depth: Multi-farms, multi-paddock"
        '
        'rbnPreLog2
        '
        Me.rbnPreLog2.Name = "rbnPreLog2"
        Me.rbnPreLog2.SmallImage = CType(resources.GetObject("rbnPreLog2.SmallImage"), System.Drawing.Image)
        Me.rbnPreLog2.Text = "Single and Multi-Depth: Same farm and  paddock"
        '
        'rbbHomeNewSampleOrder
        '
        Me.rbbHomeNewSampleOrder.LargeImage = CType(resources.GetObject("rbbHomeNewSampleOrder.LargeImage"), System.Drawing.Image)
        Me.rbbHomeNewSampleOrder.Name = "rbbHomeNewSampleOrder"
        Me.rbbHomeNewSampleOrder.SmallImage = CType(resources.GetObject("rbbHomeNewSampleOrder.SmallImage"), System.Drawing.Image)
        Me.rbbHomeNewSampleOrder.Text = "New Sample Order"
        Me.rbbHomeNewSampleOrder.ToolTip = "Create Sample Order"
        Me.rbbHomeNewSampleOrder.Visible = False
        '
        'rbbHomeModifySampleOrder
        '
        Me.rbbHomeModifySampleOrder.LargeImage = CType(resources.GetObject("rbbHomeModifySampleOrder.LargeImage"), System.Drawing.Image)
        Me.rbbHomeModifySampleOrder.Name = "rbbHomeModifySampleOrder"
        Me.rbbHomeModifySampleOrder.SmallImage = CType(resources.GetObject("rbbHomeModifySampleOrder.SmallImage"), System.Drawing.Image)
        Me.rbbHomeModifySampleOrder.Text = "Modify Sample Order"
        Me.rbbHomeModifySampleOrder.ToolTip = "Modify Sample Order"
        '
        'rbbHomeModifyUploadOrders
        '
        Me.rbbHomeModifyUploadOrders.LargeImage = CType(resources.GetObject("rbbHomeModifyUploadOrders.LargeImage"), System.Drawing.Image)
        Me.rbbHomeModifyUploadOrders.Name = "rbbHomeModifyUploadOrders"
        Me.rbbHomeModifyUploadOrders.SmallImage = CType(resources.GetObject("rbbHomeModifyUploadOrders.SmallImage"), System.Drawing.Image)
        Me.rbbHomeModifyUploadOrders.Text = "Upload Orders"
        '
        'rbgLabResult
        '
        Me.rbgLabResult.Items.Add(Me.rbbHomeImportLabResult)
        Me.rbgLabResult.Items.Add(Me.rbbHomeReloadLabResult)
        Me.rbgLabResult.Items.Add(Me.rbbHomeDownloadNewLabResult)
        Me.rbgLabResult.Items.Add(Me.rbbHomeSSTExport)
        Me.rbgLabResult.Name = "rbgLabResult"
        Me.rbgLabResult.Text = "Lab Result"
        '
        'rbbHomeImportLabResult
        '
        Me.rbbHomeImportLabResult.LargeImage = CType(resources.GetObject("rbbHomeImportLabResult.LargeImage"), System.Drawing.Image)
        Me.rbbHomeImportLabResult.Name = "rbbHomeImportLabResult"
        Me.rbbHomeImportLabResult.SmallImage = CType(resources.GetObject("rbbHomeImportLabResult.SmallImage"), System.Drawing.Image)
        Me.rbbHomeImportLabResult.Text = "Import Lab Result"
        Me.rbbHomeImportLabResult.ToolTip = "Import Lab Result"
        '
        'rbbHomeReloadLabResult
        '
        Me.rbbHomeReloadLabResult.LargeImage = CType(resources.GetObject("rbbHomeReloadLabResult.LargeImage"), System.Drawing.Image)
        Me.rbbHomeReloadLabResult.Name = "rbbHomeReloadLabResult"
        Me.rbbHomeReloadLabResult.SmallImage = CType(resources.GetObject("rbbHomeReloadLabResult.SmallImage"), System.Drawing.Image)
        Me.rbbHomeReloadLabResult.Text = "Reload Lab Result"
        Me.rbbHomeReloadLabResult.ToolTip = "Reload Lab Result"
        '
        'rbbHomeDownloadNewLabResult
        '
        Me.rbbHomeDownloadNewLabResult.LargeImage = CType(resources.GetObject("rbbHomeDownloadNewLabResult.LargeImage"), System.Drawing.Image)
        Me.rbbHomeDownloadNewLabResult.Name = "rbbHomeDownloadNewLabResult"
        Me.rbbHomeDownloadNewLabResult.SmallImage = CType(resources.GetObject("rbbHomeDownloadNewLabResult.SmallImage"), System.Drawing.Image)
        Me.rbbHomeDownloadNewLabResult.Text = "Download New Lab Result"
        Me.rbbHomeDownloadNewLabResult.ToolTip = "Download New Lab Result"
        '
        'rbbHomeSSTExport
        '
        Me.rbbHomeSSTExport.LargeImage = CType(resources.GetObject("rbbHomeSSTExport.LargeImage"), System.Drawing.Image)
        Me.rbbHomeSSTExport.Name = "rbbHomeSSTExport"
        Me.rbbHomeSSTExport.SmallImage = CType(resources.GetObject("rbbHomeSSTExport.SmallImage"), System.Drawing.Image)
        Me.rbbHomeSSTExport.Text = "Export to SST"
        Me.rbbHomeSSTExport.Visible = False
        '
        'rbgInterpretation
        '
        Me.rbgInterpretation.Items.Add(Me.rbbHomeNewInterpretation)
        Me.rbgInterpretation.Items.Add(Me.rbbHomeModifyInterpretation)
        Me.rbgInterpretation.Name = "rbgInterpretation"
        Me.rbgInterpretation.Text = "Interpretation"
        '
        'rbbHomeNewInterpretation
        '
        Me.rbbHomeNewInterpretation.LargeImage = CType(resources.GetObject("rbbHomeNewInterpretation.LargeImage"), System.Drawing.Image)
        Me.rbbHomeNewInterpretation.Name = "rbbHomeNewInterpretation"
        Me.rbbHomeNewInterpretation.SmallImage = CType(resources.GetObject("rbbHomeNewInterpretation.SmallImage"), System.Drawing.Image)
        Me.rbbHomeNewInterpretation.Text = "New Interpretation"
        Me.rbbHomeNewInterpretation.ToolTip = "Create Interpretation"
        '
        'rbbHomeModifyInterpretation
        '
        Me.rbbHomeModifyInterpretation.LargeImage = CType(resources.GetObject("rbbHomeModifyInterpretation.LargeImage"), System.Drawing.Image)
        Me.rbbHomeModifyInterpretation.Name = "rbbHomeModifyInterpretation"
        Me.rbbHomeModifyInterpretation.SmallImage = CType(resources.GetObject("rbbHomeModifyInterpretation.SmallImage"), System.Drawing.Image)
        Me.rbbHomeModifyInterpretation.Text = "Modify Interpretation"
        Me.rbbHomeModifyInterpretation.ToolTip = "Modify Interpretation"
        '
        'rbgRecommendation
        '
        Me.rbgRecommendation.Items.Add(Me.rbbHomeNewRecommendation)
        Me.rbgRecommendation.Items.Add(Me.rbbHomeModifyRecommendation)
        Me.rbgRecommendation.Name = "rbgRecommendation"
        Me.rbgRecommendation.Text = "Recommendation"
        '
        'rbbHomeNewRecommendation
        '
        Me.rbbHomeNewRecommendation.LargeImage = CType(resources.GetObject("rbbHomeNewRecommendation.LargeImage"), System.Drawing.Image)
        Me.rbbHomeNewRecommendation.Name = "rbbHomeNewRecommendation"
        Me.rbbHomeNewRecommendation.SmallImage = CType(resources.GetObject("rbbHomeNewRecommendation.SmallImage"), System.Drawing.Image)
        Me.rbbHomeNewRecommendation.Text = "New Recommendation"
        Me.rbbHomeNewRecommendation.ToolTip = "Create Recommendation"
        '
        'rbbHomeModifyRecommendation
        '
        Me.rbbHomeModifyRecommendation.LargeImage = CType(resources.GetObject("rbbHomeModifyRecommendation.LargeImage"), System.Drawing.Image)
        Me.rbbHomeModifyRecommendation.Name = "rbbHomeModifyRecommendation"
        Me.rbbHomeModifyRecommendation.SmallImage = CType(resources.GetObject("rbbHomeModifyRecommendation.SmallImage"), System.Drawing.Image)
        Me.rbbHomeModifyRecommendation.Text = "Modify Recommendation"
        Me.rbbHomeModifyRecommendation.ToolTip = "Modify Recommendation"
        '
        'rbgReport
        '
        Me.rbgReport.Items.Add(Me.rbbHomeNewReport)
        Me.rbgReport.Items.Add(Me.rbbHomeModifyReport)
        Me.rbgReport.Name = "rbgReport"
        Me.rbgReport.Text = "Report"
        '
        'rbbHomeNewReport
        '
        Me.rbbHomeNewReport.LargeImage = CType(resources.GetObject("rbbHomeNewReport.LargeImage"), System.Drawing.Image)
        Me.rbbHomeNewReport.Name = "rbbHomeNewReport"
        Me.rbbHomeNewReport.SmallImage = CType(resources.GetObject("rbbHomeNewReport.SmallImage"), System.Drawing.Image)
        Me.rbbHomeNewReport.Text = "New Report"
        Me.rbbHomeNewReport.ToolTip = "Create Report"
        '
        'rbbHomeModifyReport
        '
        Me.rbbHomeModifyReport.LargeImage = CType(resources.GetObject("rbbHomeModifyReport.LargeImage"), System.Drawing.Image)
        Me.rbbHomeModifyReport.Name = "rbbHomeModifyReport"
        Me.rbbHomeModifyReport.SmallImage = CType(resources.GetObject("rbbHomeModifyReport.SmallImage"), System.Drawing.Image)
        Me.rbbHomeModifyReport.Text = "Modify Report"
        Me.rbbHomeModifyReport.ToolTip = "Modify Report"
        '
        'rbgData
        '
        Me.rbgData.Items.Add(Me.rbbHomeReviewOfData)
        Me.rbgData.Name = "rbgData"
        Me.rbgData.Text = "Data"
        '
        'rbbHomeReviewOfData
        '
        Me.rbbHomeReviewOfData.LargeImage = CType(resources.GetObject("rbbHomeReviewOfData.LargeImage"), System.Drawing.Image)
        Me.rbbHomeReviewOfData.Name = "rbbHomeReviewOfData"
        Me.rbbHomeReviewOfData.SmallImage = CType(resources.GetObject("rbbHomeReviewOfData.SmallImage"), System.Drawing.Image)
        Me.rbbHomeReviewOfData.Text = "Review Of Data"
        Me.rbbHomeReviewOfData.ToolTip = "Review Of Data"
        '
        'rbtData
        '
        Me.rbtData.Groups.Add(Me.rbgMerge)
        Me.rbtData.Groups.Add(Me.rbgSoilMateToAdviser)
        Me.rbtData.Groups.Add(Me.rbgOtherProducts)
        Me.rbtData.Groups.Add(Me.rbgAdviserComments)
        Me.rbtData.Groups.Add(Me.rbgEvalModelParameter)
        Me.rbtData.Groups.Add(Me.rbgNAS)
        Me.rbtData.Groups.Add(Me.rbgTradingName)
        Me.rbtData.Groups.Add(Me.rbgProducts)
        Me.rbtData.Name = "rbtData"
        Me.rbtData.Text = "&Data"
        Me.rbtData.Visible = False
        '
        'rbgMerge
        '
        Me.rbgMerge.Items.Add(Me.rbbDataMergeExport)
        Me.rbgMerge.Items.Add(Me.rbbDataMergeImport)
        Me.rbgMerge.Name = "rbgMerge"
        Me.rbgMerge.Text = "Merge"
        '
        'rbbDataMergeExport
        '
        Me.rbbDataMergeExport.LargeImage = CType(resources.GetObject("rbbDataMergeExport.LargeImage"), System.Drawing.Image)
        Me.rbbDataMergeExport.Name = "rbbDataMergeExport"
        Me.rbbDataMergeExport.SmallImage = CType(resources.GetObject("rbbDataMergeExport.SmallImage"), System.Drawing.Image)
        Me.rbbDataMergeExport.Text = "Merge Export"
        Me.rbbDataMergeExport.ToolTip = "Merge Export"
        '
        'rbbDataMergeImport
        '
        Me.rbbDataMergeImport.LargeImage = CType(resources.GetObject("rbbDataMergeImport.LargeImage"), System.Drawing.Image)
        Me.rbbDataMergeImport.Name = "rbbDataMergeImport"
        Me.rbbDataMergeImport.SmallImage = CType(resources.GetObject("rbbDataMergeImport.SmallImage"), System.Drawing.Image)
        Me.rbbDataMergeImport.Text = "Merge Import"
        Me.rbbDataMergeImport.ToolTip = "Merge Import"
        '
        'rbgSoilMateToAdviser
        '
        Me.rbgSoilMateToAdviser.Items.Add(Me.rbbDataExportToAdviser)
        Me.rbgSoilMateToAdviser.Name = "rbgSoilMateToAdviser"
        Me.rbgSoilMateToAdviser.Text = "Export to Adviser"
        Me.rbgSoilMateToAdviser.Visible = False
        '
        'rbbDataExportToAdviser
        '
        Me.rbbDataExportToAdviser.LargeImage = CType(resources.GetObject("rbbDataExportToAdviser.LargeImage"), System.Drawing.Image)
        Me.rbbDataExportToAdviser.Name = "rbbDataExportToAdviser"
        Me.rbbDataExportToAdviser.SmallImage = CType(resources.GetObject("rbbDataExportToAdviser.SmallImage"), System.Drawing.Image)
        Me.rbbDataExportToAdviser.Text = "Export SoilMate To Adviser"
        Me.rbbDataExportToAdviser.ToolTip = "Export to DaltaRex Adviser"
        '
        'rbgOtherProducts
        '
        Me.rbgOtherProducts.Items.Add(Me.rbbDataExportOtherProducts)
        Me.rbgOtherProducts.Items.Add(Me.rbbDataImportOtherProducts)
        Me.rbgOtherProducts.Name = "rbgOtherProducts"
        Me.rbgOtherProducts.Text = "Other Products"
        '
        'rbbDataExportOtherProducts
        '
        Me.rbbDataExportOtherProducts.LargeImage = CType(resources.GetObject("rbbDataExportOtherProducts.LargeImage"), System.Drawing.Image)
        Me.rbbDataExportOtherProducts.Name = "rbbDataExportOtherProducts"
        Me.rbbDataExportOtherProducts.SmallImage = CType(resources.GetObject("rbbDataExportOtherProducts.SmallImage"), System.Drawing.Image)
        Me.rbbDataExportOtherProducts.Text = "Export Other Products"
        Me.rbbDataExportOtherProducts.ToolTip = "Export Other Products"
        '
        'rbbDataImportOtherProducts
        '
        Me.rbbDataImportOtherProducts.LargeImage = CType(resources.GetObject("rbbDataImportOtherProducts.LargeImage"), System.Drawing.Image)
        Me.rbbDataImportOtherProducts.Name = "rbbDataImportOtherProducts"
        Me.rbbDataImportOtherProducts.SmallImage = CType(resources.GetObject("rbbDataImportOtherProducts.SmallImage"), System.Drawing.Image)
        Me.rbbDataImportOtherProducts.Text = "Import Other Products"
        Me.rbbDataImportOtherProducts.ToolTip = "Import Other Products"
        '
        'rbgAdviserComments
        '
        Me.rbgAdviserComments.Items.Add(Me.rbbDataExportAdviserComments)
        Me.rbgAdviserComments.Items.Add(Me.rbbDataImportAdviserComments)
        Me.rbgAdviserComments.Name = "rbgAdviserComments"
        Me.rbgAdviserComments.Text = "Adviser Comments"
        '
        'rbbDataExportAdviserComments
        '
        Me.rbbDataExportAdviserComments.LargeImage = CType(resources.GetObject("rbbDataExportAdviserComments.LargeImage"), System.Drawing.Image)
        Me.rbbDataExportAdviserComments.Name = "rbbDataExportAdviserComments"
        Me.rbbDataExportAdviserComments.SmallImage = CType(resources.GetObject("rbbDataExportAdviserComments.SmallImage"), System.Drawing.Image)
        Me.rbbDataExportAdviserComments.Text = "Export Adviser Comments"
        Me.rbbDataExportAdviserComments.ToolTip = "Export Adviser Comments"
        '
        'rbbDataImportAdviserComments
        '
        Me.rbbDataImportAdviserComments.LargeImage = CType(resources.GetObject("rbbDataImportAdviserComments.LargeImage"), System.Drawing.Image)
        Me.rbbDataImportAdviserComments.Name = "rbbDataImportAdviserComments"
        Me.rbbDataImportAdviserComments.SmallImage = CType(resources.GetObject("rbbDataImportAdviserComments.SmallImage"), System.Drawing.Image)
        Me.rbbDataImportAdviserComments.Text = "Import Adviser Comments"
        Me.rbbDataImportAdviserComments.ToolTip = "Import Adviser Comments"
        '
        'rbgEvalModelParameter
        '
        Me.rbgEvalModelParameter.Items.Add(Me.rbbDataExportEvalModelParameter)
        Me.rbgEvalModelParameter.Items.Add(Me.rbbDataImportEvalModelParameter)
        Me.rbgEvalModelParameter.Name = "rbgEvalModelParameter"
        Me.rbgEvalModelParameter.Text = "Eval Model Parameter"
        '
        'rbbDataExportEvalModelParameter
        '
        Me.rbbDataExportEvalModelParameter.LargeImage = CType(resources.GetObject("rbbDataExportEvalModelParameter.LargeImage"), System.Drawing.Image)
        Me.rbbDataExportEvalModelParameter.Name = "rbbDataExportEvalModelParameter"
        Me.rbbDataExportEvalModelParameter.SmallImage = CType(resources.GetObject("rbbDataExportEvalModelParameter.SmallImage"), System.Drawing.Image)
        Me.rbbDataExportEvalModelParameter.Text = "Export Eval Model Parameter"
        Me.rbbDataExportEvalModelParameter.ToolTip = "Export Eval Model Parameter"
        '
        'rbbDataImportEvalModelParameter
        '
        Me.rbbDataImportEvalModelParameter.LargeImage = CType(resources.GetObject("rbbDataImportEvalModelParameter.LargeImage"), System.Drawing.Image)
        Me.rbbDataImportEvalModelParameter.Name = "rbbDataImportEvalModelParameter"
        Me.rbbDataImportEvalModelParameter.SmallImage = CType(resources.GetObject("rbbDataImportEvalModelParameter.SmallImage"), System.Drawing.Image)
        Me.rbbDataImportEvalModelParameter.Text = "Import Eval Model Parameter"
        Me.rbbDataImportEvalModelParameter.ToolTip = "Import Eval Model Parameter"
        '
        'rbgNAS
        '
        Me.rbgNAS.Items.Add(Me.rbbDataImportNasExport)
        Me.rbgNAS.Name = "rbgNAS"
        Me.rbgNAS.Text = "NAS"
        Me.rbgNAS.ToolTip = "NAS"
        Me.rbgNAS.Visible = False
        '
        'rbbDataImportNasExport
        '
        Me.rbbDataImportNasExport.LargeImage = CType(resources.GetObject("rbbDataImportNasExport.LargeImage"), System.Drawing.Image)
        Me.rbbDataImportNasExport.Name = "rbbDataImportNasExport"
        Me.rbbDataImportNasExport.SmallImage = CType(resources.GetObject("rbbDataImportNasExport.SmallImage"), System.Drawing.Image)
        Me.rbbDataImportNasExport.Text = "Import from NAS Export"
        Me.rbbDataImportNasExport.ToolTip = "Import from NAS Export"
        '
        'rbgTradingName
        '
        Me.rbgTradingName.Items.Add(Me.rbbDataImportTradingName)
        Me.rbgTradingName.Name = "rbgTradingName"
        Me.rbgTradingName.Text = "Trading Name"
        '
        'rbbDataImportTradingName
        '
        Me.rbbDataImportTradingName.LargeImage = CType(resources.GetObject("rbbDataImportTradingName.LargeImage"), System.Drawing.Image)
        Me.rbbDataImportTradingName.Name = "rbbDataImportTradingName"
        Me.rbbDataImportTradingName.SmallImage = CType(resources.GetObject("rbbDataImportTradingName.SmallImage"), System.Drawing.Image)
        Me.rbbDataImportTradingName.Text = "Import Trading Name"
        Me.rbbDataImportTradingName.ToolTip = "Import Trading Name"
        '
        'rbgProducts
        '
        Me.rbgProducts.Items.Add(Me.rbbSuppliers)
        Me.rbgProducts.Items.Add(Me.rbbProducts)
        Me.rbgProducts.Name = "rbgProducts"
        Me.rbgProducts.Text = "Fertilisers"
        Me.rbgProducts.Visible = False
        '
        'rbbSuppliers
        '
        Me.rbbSuppliers.LargeImage = CType(resources.GetObject("rbbSuppliers.LargeImage"), System.Drawing.Image)
        Me.rbbSuppliers.Name = "rbbSuppliers"
        Me.rbbSuppliers.SmallImage = CType(resources.GetObject("rbbSuppliers.SmallImage"), System.Drawing.Image)
        Me.rbbSuppliers.Text = "Suppliers"
        Me.rbbSuppliers.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbbProducts
        '
        Me.rbbProducts.LargeImage = CType(resources.GetObject("rbbProducts.LargeImage"), System.Drawing.Image)
        Me.rbbProducts.Name = "rbbProducts"
        Me.rbbProducts.SmallImage = CType(resources.GetObject("rbbProducts.SmallImage"), System.Drawing.Image)
        Me.rbbProducts.Text = "Products"
        Me.rbbProducts.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbtAction
        '
        Me.rbtAction.Groups.Add(Me.rbgTask)
        Me.rbtAction.Name = "rbtAction"
        Me.rbtAction.Text = "&Action"
        Me.rbtAction.Visible = False
        '
        'rbgTask
        '
        Me.rbgTask.Name = "rbgTask"
        Me.rbgTask.Text = "Task"
        '
        'mainStatusBar
        '
        Me.mainStatusBar.AccessibleDescription = "DotNetBar Bar (mainStatusBar)"
        Me.mainStatusBar.AccessibleName = "DotNetBar Bar"
        Me.mainStatusBar.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.mainStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.mainStatusBar.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.Caption
        Me.mainStatusBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.label_Status, Me.MdiWindowListItem1, Me.label_User, Me.label_Licence})
        Me.mainStatusBar.ItemSpacing = 2
        Me.mainStatusBar.Location = New System.Drawing.Point(0, 623)
        Me.mainStatusBar.Name = "mainStatusBar"
        Me.mainStatusBar.Size = New System.Drawing.Size(1156, 27)
        Me.mainStatusBar.Stretch = True
        Me.mainStatusBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.mainStatusBar.TabIndex = 3
        Me.mainStatusBar.TabStop = False
        Me.mainStatusBar.Text = "Status"
        '
        'label_Status
        '
        Me.label_Status.CanCustomize = False
        Me.label_Status.GlobalName = "labelStatus"
        Me.label_Status.Name = "label_Status"
        Me.label_Status.Stretch = True
        Me.label_Status.Width = 136
        '
        'MdiWindowListItem1
        '
        Me.MdiWindowListItem1.BeginGroup = True
        Me.MdiWindowListItem1.CanCustomize = False
        Me.MdiWindowListItem1.GlobalName = "MdiWindowListItem1"
        Me.MdiWindowListItem1.Name = "MdiWindowListItem1"
        Me.MdiWindowListItem1.ShowWindowIcons = True
        Me.MdiWindowListItem1.Text = "Open Windows"
        '
        'label_User
        '
        Me.label_User.BeginGroup = True
        Me.label_User.CanCustomize = False
        Me.label_User.GlobalName = "labelUser"
        Me.label_User.Name = "label_User"
        Me.label_User.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        '
        'label_Licence
        '
        Me.label_Licence.BeginGroup = True
        Me.label_Licence.Name = "label_Licence"
        Me.label_Licence.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        '
        'splBottom
        '
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splBottom.Location = New System.Drawing.Point(0, 620)
        Me.splBottom.Name = "splBottom"
        Me.splBottom.Size = New System.Drawing.Size(1156, 3)
        Me.splBottom.TabIndex = 4
        Me.splBottom.TabStop = False
        Me.splBottom.Visible = False
        '
        'contextMenu_Bar
        '
        Me.contextMenu_Bar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_TreeAction, Me.contextMenu_ListAction})
        Me.contextMenu_Bar.Location = New System.Drawing.Point(358, 250)
        Me.contextMenu_Bar.Name = "contextMenu_Bar"
        Me.contextMenu_Bar.Size = New System.Drawing.Size(150, 25)
        Me.contextMenu_Bar.Stretch = True
        Me.contextMenu_Bar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.contextMenu_Bar.TabIndex = 35
        Me.contextMenu_Bar.TabStop = False
        Me.contextMenu_Bar.WrapItemsDock = True
        '
        'contextMenu_TreeAction
        '
        Me.contextMenu_TreeAction.AutoExpandOnClick = True
        Me.contextMenu_TreeAction.CanCustomize = False
        Me.contextMenu_TreeAction.GlobalName = "contextMenu_Action"
        Me.contextMenu_TreeAction.Name = "contextMenu_TreeAction"
        Me.contextMenu_TreeAction.Text = "contextMenu_TreeAction"
        Me.contextMenu_TreeAction.Visible = False
        '
        'contextMenu_ListAction
        '
        Me.contextMenu_ListAction.AutoExpandOnClick = True
        Me.contextMenu_ListAction.CanCustomize = False
        Me.contextMenu_ListAction.Name = "contextMenu_ListAction"
        Me.contextMenu_ListAction.Text = "contextMenu_ListAction"
        '
        'spcMain
        '
        Me.spcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcMain.Location = New System.Drawing.Point(0, 156)
        Me.spcMain.Name = "spcMain"
        '
        'spcMain.Panel1
        '
        Me.spcMain.Panel1.Controls.Add(Me.pnlTreeView)
        '
        'spcMain.Panel2
        '
        Me.spcMain.Panel2.Controls.Add(Me.spcRight)
        Me.spcMain.Size = New System.Drawing.Size(1156, 464)
        Me.spcMain.SplitterDistance = 280
        Me.spcMain.TabIndex = 37
        Me.spcMain.Visible = False
        '
        'pnlTreeView
        '
        Me.pnlTreeView.Controls.Add(Me.navigation_Tree)
        Me.pnlTreeView.Controls.Add(Me.cboTreeFilter)
        Me.pnlTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTreeView.Location = New System.Drawing.Point(0, 0)
        Me.pnlTreeView.Name = "pnlTreeView"
        Me.pnlTreeView.Size = New System.Drawing.Size(280, 464)
        Me.pnlTreeView.TabIndex = 48
        '
        'navigation_Tree
        '
        Me.navigation_Tree.ConfigureAddRemoveVisible = False
        Me.navigation_Tree.ConfigureShowHideVisible = False
        Me.navigation_Tree.Controls.Add(Me.navigation_Tree.TitlePanel)
        Me.navigation_Tree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navigation_Tree.ItemPaddingBottom = 2
        Me.navigation_Tree.ItemPaddingTop = 2
        Me.navigation_Tree.Location = New System.Drawing.Point(0, 0)
        Me.navigation_Tree.Name = "navigation_Tree"
        Me.navigation_Tree.NavigationBarHeight = 38
        Me.navigation_Tree.Padding = New System.Windows.Forms.Padding(1)
        Me.navigation_Tree.Size = New System.Drawing.Size(280, 464)
        Me.navigation_Tree.TabIndex = 14
        Me.navigation_Tree.Visible = False
        '
        'cboTreeFilter
        '
        Me.cboTreeFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTreeFilter.Location = New System.Drawing.Point(104, 80)
        Me.cboTreeFilter.Name = "cboTreeFilter"
        Me.cboTreeFilter.Size = New System.Drawing.Size(144, 21)
        Me.cboTreeFilter.TabIndex = 12
        Me.cboTreeFilter.Visible = False
        '
        'spcRight
        '
        Me.spcRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcRight.IsSplitterFixed = True
        Me.spcRight.Location = New System.Drawing.Point(0, 0)
        Me.spcRight.Name = "spcRight"
        Me.spcRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcRight.Panel1
        '
        Me.spcRight.Panel1.Controls.Add(Me.spcListTop)
        '
        'spcRight.Panel2
        '
        Me.spcRight.Panel2.Controls.Add(Me.list_Explorer)
        Me.spcRight.Size = New System.Drawing.Size(872, 464)
        Me.spcRight.SplitterDistance = 28
        Me.spcRight.TabIndex = 52
        '
        'spcListTop
        '
        Me.spcListTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcListTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.spcListTop.Location = New System.Drawing.Point(0, 0)
        Me.spcListTop.Name = "spcListTop"
        '
        'spcListTop.Panel1
        '
        Me.spcListTop.Panel1.Controls.Add(Me.fltExplorer)
        '
        'spcListTop.Panel2
        '
        Me.spcListTop.Panel2.Controls.Add(Me.cboListPage)
        Me.spcListTop.Panel2.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.spcListTop.Size = New System.Drawing.Size(872, 28)
        Me.spcListTop.SplitterDistance = 800
        Me.spcListTop.TabIndex = 0
        '
        'fltExplorer
        '
        Me.fltExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fltExplorer.ExplorerListColumnCollection = Nothing
        Me.fltExplorer.Location = New System.Drawing.Point(0, 0)
        Me.fltExplorer.Name = "fltExplorer"
        Me.fltExplorer.ShowText = False
        Me.fltExplorer.Size = New System.Drawing.Size(800, 28)
        Me.fltExplorer.TabIndex = 57
        Me.fltExplorer.Visible = False
        '
        'cboListPage
        '
        Me.cboListPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboListPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboListPage.FormattingEnabled = True
        Me.cboListPage.Location = New System.Drawing.Point(0, 4)
        Me.cboListPage.Name = "cboListPage"
        Me.cboListPage.Size = New System.Drawing.Size(68, 21)
        Me.cboListPage.TabIndex = 56
        '
        'list_Explorer
        '
        Me.list_Explorer.AllowColumnReorder = True
        Me.list_Explorer.AllowDrop = True
        Me.list_Explorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.list_Explorer.Location = New System.Drawing.Point(0, 0)
        Me.list_Explorer.Name = "list_Explorer"
        Me.list_Explorer.Size = New System.Drawing.Size(872, 432)
        Me.list_Explorer.TabIndex = 52
        Me.list_Explorer.UseCompatibleStateImageBehavior = False
        Me.list_Explorer.Visible = False
        '
        'form_MainRibbon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1156, 650)
        Me.Controls.Add(Me.spcMain)
        Me.Controls.Add(Me.contextMenu_Bar)
        Me.Controls.Add(Me.splBottom)
        Me.Controls.Add(Me.mainStatusBar)
        Me.Controls.Add(Me.ribMain)
        Me.IsMdiContainer = True
        Me.Name = "form_MainRibbon"
        Me.Text = "DALTAREX SoilMate"
        CType(Me.ribMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mainStatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.contextMenu_Bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.Panel1.ResumeLayout(False)
        Me.spcMain.Panel2.ResumeLayout(False)
        Me.spcMain.ResumeLayout(False)
        Me.pnlTreeView.ResumeLayout(False)
        Me.spcRight.Panel1.ResumeLayout(False)
        Me.spcRight.Panel2.ResumeLayout(False)
        Me.spcRight.ResumeLayout(False)
        Me.spcListTop.Panel1.ResumeLayout(False)
        Me.spcListTop.Panel2.ResumeLayout(False)
        Me.spcListTop.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
