Partial Class form_Main
    Inherits System.Windows.Forms.Form

    '''<summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form_Main))
        Me.DotNetBarManagerMain = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.barBottomDockSite = New DevComponents.DotNetBar.DockSite
        Me.barLeftDockSite = New DevComponents.DotNetBar.DockSite
        Me.barRightDockSite = New DevComponents.DotNetBar.DockSite
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite
        Me.mainStatusBar = New DevComponents.DotNetBar.Bar
        Me.label_Status = New DevComponents.DotNetBar.LabelItem
        Me.label_User = New DevComponents.DotNetBar.LabelItem
        Me.label_Licence = New DevComponents.DotNetBar.LabelItem
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite
        Me.mainMenu = New DevComponents.DotNetBar.Bar
        Me.menuFile = New DevComponents.DotNetBar.ButtonItem
        Me.menuFileLabTestImport = New DevComponents.DotNetBar.ButtonItem
        Me.menuFileLabTestReload = New DevComponents.DotNetBar.ButtonItem
        Me.menuFileUpdateLicence = New DevComponents.DotNetBar.ButtonItem
        Me.menuFileChangePassword = New DevComponents.DotNetBar.ButtonItem
        Me.menuFileExit = New DevComponents.DotNetBar.ButtonItem
        Me.menuTools = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsMainMenu = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsSOF = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsSIF = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsDownloadBarcodes = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsBackupRestore = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsUploadDatabase = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsDownloadDatabase = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsLiveUpdate = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsWebImport = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsGetApplicationComments = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsGetTimingComments = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsOptions = New DevComponents.DotNetBar.ButtonItem
        Me.menuToolsAdviserBitmap = New DevComponents.DotNetBar.ButtonItem
        Me.menuReports = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Reports_BatchRecommendation = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Reports_FertilizerSummary = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Reports_PaddockPlan = New DevComponents.DotNetBar.ButtonItem
        Me.menuSOF = New DevComponents.DotNetBar.ButtonItem
        Me.menu_Reports_RecommendationLabtestCount = New DevComponents.DotNetBar.ButtonItem
        Me.menu_LabLabel = New DevComponents.DotNetBar.ButtonItem
        Me.menuImportExport = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ExportMergeExport = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ExportMergeImport = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ExportTrendAnalysis = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ExportSoilMate = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ExportOtherProducts = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ImportOtherProducts = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ExportAdviserComments = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ImportAdviserComments = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ExportEvalModelParameter = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ImportEvalModelParameter = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ImportNASExport = New DevComponents.DotNetBar.ButtonItem
        Me.menu_ImportTradename = New DevComponents.DotNetBar.ButtonItem
        Me.menuWindow = New DevComponents.DotNetBar.ButtonItem
        Me.menuWindowMaximizedAll = New DevComponents.DotNetBar.ButtonItem
        Me.menuWindowMinimizedAll = New DevComponents.DotNetBar.ButtonItem
        Me.menuWindowCloseAll = New DevComponents.DotNetBar.ButtonItem
        Me.menuHelp = New DevComponents.DotNetBar.ButtonItem
        Me.menuHelpSoilMateUpdate = New DevComponents.DotNetBar.ButtonItem
        Me.menuHelpSoilMate = New DevComponents.DotNetBar.ButtonItem
        Me.menuHelpInformationLibrary = New DevComponents.DotNetBar.ButtonItem
        Me.menuHelpAbout = New DevComponents.DotNetBar.ButtonItem
        Me.mainToolBar = New DevComponents.DotNetBar.Bar
        Me.buttonToolsDownloadBarcodes = New DevComponents.DotNetBar.ButtonItem
        Me.buttonLabTestImport = New DevComponents.DotNetBar.ButtonItem
        Me.buttonBatchRecommendationPrint = New DevComponents.DotNetBar.ButtonItem
        Me.buttonExit = New DevComponents.DotNetBar.ButtonItem
        Me.barTopDockSite = New DevComponents.DotNetBar.DockSite
        Me.contextMenu_Bar = New DevComponents.DotNetBar.ContextMenuBar
        Me.contextMenu_TreeAction = New DevComponents.DotNetBar.ButtonItem
        Me.contextMenu_ListAction = New DevComponents.DotNetBar.ButtonItem
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite
        Me.DockSite6 = New DevComponents.DotNetBar.DockSite
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite
        Me.dotnetbar_ActionMenu = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.DockSite8 = New DevComponents.DotNetBar.DockSite
        Me.DockSite9 = New DevComponents.DotNetBar.DockSite
        Me.DockSite10 = New DevComponents.DotNetBar.DockSite
        Me.DockSite11 = New DevComponents.DotNetBar.DockSite
        Me.DockSite12 = New DevComponents.DotNetBar.DockSite
        Me.splExplorer = New System.Windows.Forms.Splitter
        Me.pnlTreeView = New System.Windows.Forms.Panel
        Me.navigation_Tree = New DevComponents.DotNetBar.NavigationPane
        Me.spcRight = New System.Windows.Forms.SplitContainer
        Me.spcListTop = New System.Windows.Forms.SplitContainer
        Me.fltExplorer = New SoilMate.ctlListFilter
        Me.cboListPage = New System.Windows.Forms.ComboBox
        Me.list_Explorer = New System.Windows.Forms.ListView
        Me.DockSite4.SuspendLayout()
        CType(Me.mainStatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockSite3.SuspendLayout()
        CType(Me.mainMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mainToolBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.contextMenu_Bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTreeView.SuspendLayout()
        Me.spcRight.Panel1.SuspendLayout()
        Me.spcRight.Panel2.SuspendLayout()
        Me.spcRight.SuspendLayout()
        Me.spcListTop.Panel1.SuspendLayout()
        Me.spcListTop.Panel2.SuspendLayout()
        Me.spcListTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'DotNetBarManagerMain
        '
        Me.DotNetBarManagerMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.DotNetBarManagerMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.DotNetBarManagerMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.DotNetBarManagerMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.DotNetBarManagerMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.DotNetBarManagerMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.DotNetBarManagerMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.DotNetBarManagerMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.DotNetBarManagerMain.BottomDockSite = Me.barBottomDockSite
        Me.DotNetBarManagerMain.LeftDockSite = Me.barLeftDockSite
        Me.DotNetBarManagerMain.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.DotNetBarManagerMain.ParentForm = Me
        Me.DotNetBarManagerMain.RightDockSite = Me.barRightDockSite
        Me.DotNetBarManagerMain.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.DotNetBarManagerMain.ToolbarBottomDockSite = Me.DockSite4
        Me.DotNetBarManagerMain.ToolbarLeftDockSite = Me.DockSite1
        Me.DotNetBarManagerMain.ToolbarRightDockSite = Me.DockSite2
        Me.DotNetBarManagerMain.ToolbarTopDockSite = Me.DockSite3
        Me.DotNetBarManagerMain.TopDockSite = Me.barTopDockSite
        '
        'barBottomDockSite
        '
        Me.barBottomDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barBottomDockSite.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barBottomDockSite.Location = New System.Drawing.Point(0, 461)
        Me.barBottomDockSite.Name = "barBottomDockSite"
        Me.barBottomDockSite.Size = New System.Drawing.Size(920, 0)
        Me.barBottomDockSite.TabIndex = 6
        Me.barBottomDockSite.TabStop = False
        '
        'barLeftDockSite
        '
        Me.barLeftDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barLeftDockSite.Dock = System.Windows.Forms.DockStyle.Left
        Me.barLeftDockSite.Location = New System.Drawing.Point(0, 50)
        Me.barLeftDockSite.Name = "barLeftDockSite"
        Me.barLeftDockSite.Size = New System.Drawing.Size(0, 411)
        Me.barLeftDockSite.TabIndex = 3
        Me.barLeftDockSite.TabStop = False
        '
        'barRightDockSite
        '
        Me.barRightDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barRightDockSite.Dock = System.Windows.Forms.DockStyle.Right
        Me.barRightDockSite.Location = New System.Drawing.Point(920, 50)
        Me.barRightDockSite.Name = "barRightDockSite"
        Me.barRightDockSite.Size = New System.Drawing.Size(0, 411)
        Me.barRightDockSite.TabIndex = 4
        Me.barRightDockSite.TabStop = False
        '
        'DockSite4
        '
        Me.DockSite4.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite4.Controls.Add(Me.mainStatusBar)
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite4.Location = New System.Drawing.Point(0, 461)
        Me.DockSite4.Name = "DockSite4"
        Me.DockSite4.Size = New System.Drawing.Size(920, 20)
        Me.DockSite4.TabIndex = 13
        Me.DockSite4.TabStop = False
        '
        'mainStatusBar
        '
        Me.mainStatusBar.AccessibleDescription = "DotNetBar Bar (mainStatusBar)"
        Me.mainStatusBar.AccessibleName = "DotNetBar Bar"
        Me.mainStatusBar.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.mainStatusBar.DockSide = DevComponents.DotNetBar.eDockSide.Bottom
        Me.mainStatusBar.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.ResizeHandle
        Me.mainStatusBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.label_Status, Me.label_User, Me.label_Licence})
        Me.mainStatusBar.ItemSpacing = 2
        Me.mainStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.mainStatusBar.Name = "mainStatusBar"
        Me.mainStatusBar.Size = New System.Drawing.Size(920, 19)
        Me.mainStatusBar.Stretch = True
        Me.mainStatusBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.mainStatusBar.TabIndex = 0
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
        'DockSite1
        '
        Me.DockSite1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite1.Location = New System.Drawing.Point(0, 50)
        Me.DockSite1.Name = "DockSite1"
        Me.DockSite1.Size = New System.Drawing.Size(0, 411)
        Me.DockSite1.TabIndex = 10
        Me.DockSite1.TabStop = False
        '
        'DockSite2
        '
        Me.DockSite2.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite2.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite2.Location = New System.Drawing.Point(920, 50)
        Me.DockSite2.Name = "DockSite2"
        Me.DockSite2.Size = New System.Drawing.Size(0, 411)
        Me.DockSite2.TabIndex = 11
        Me.DockSite2.TabStop = False
        '
        'DockSite3
        '
        Me.DockSite3.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite3.Controls.Add(Me.mainMenu)
        Me.DockSite3.Controls.Add(Me.mainToolBar)
        Me.DockSite3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite3.Location = New System.Drawing.Point(0, 0)
        Me.DockSite3.Name = "DockSite3"
        Me.DockSite3.Size = New System.Drawing.Size(920, 50)
        Me.DockSite3.TabIndex = 12
        Me.DockSite3.TabStop = False
        '
        'mainMenu
        '
        Me.mainMenu.AccessibleDescription = "DotNetBar Bar (mainMenu)"
        Me.mainMenu.AccessibleName = "DotNetBar Bar"
        Me.mainMenu.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.mainMenu.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.mainMenu.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.Handle
        Me.mainMenu.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menuFile, Me.menuTools, Me.menuReports, Me.menuImportExport, Me.menuWindow, Me.menuHelp})
        Me.mainMenu.Location = New System.Drawing.Point(0, 0)
        Me.mainMenu.MenuBar = True
        Me.mainMenu.Name = "mainMenu"
        Me.mainMenu.Size = New System.Drawing.Size(920, 24)
        Me.mainMenu.Stretch = True
        Me.mainMenu.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.mainMenu.TabIndex = 0
        Me.mainMenu.TabStop = False
        Me.mainMenu.Text = "Main Menu"
        '
        'menuFile
        '
        Me.menuFile.GlobalName = "menuFile"
        Me.menuFile.Name = "menuFile"
        Me.menuFile.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menuFileLabTestImport, Me.menuFileLabTestReload, Me.menuFileUpdateLicence, Me.menuFileChangePassword, Me.menuFileExit})
        Me.menuFile.Text = "&File"
        '
        'menuFileLabTestImport
        '
        Me.menuFileLabTestImport.BeginGroup = True
        Me.menuFileLabTestImport.GlobalName = "menuFileLabTestImport"
        Me.menuFileLabTestImport.Icon = CType(resources.GetObject("menuFileLabTestImport.Icon"), System.Drawing.Icon)
        Me.menuFileLabTestImport.Name = "menuFileLabTestImport"
        Me.menuFileLabTestImport.Text = "Lab Test Import"
        Me.menuFileLabTestImport.Tooltip = "Import Lab Test Results"
        '
        'menuFileLabTestReload
        '
        Me.menuFileLabTestReload.Name = "menuFileLabTestReload"
        Me.menuFileLabTestReload.Text = "Reload Lab Results"
        Me.menuFileLabTestReload.Tooltip = "Reload Lab Results"
        '
        'menuFileUpdateLicence
        '
        Me.menuFileUpdateLicence.BeginGroup = True
        Me.menuFileUpdateLicence.GlobalName = "menuFileUpdateLicence"
        Me.menuFileUpdateLicence.Name = "menuFileUpdateLicence"
        Me.menuFileUpdateLicence.Text = "Update Licence..."
        '
        'menuFileChangePassword
        '
        Me.menuFileChangePassword.GlobalName = "menuFileChangePassword"
        Me.menuFileChangePassword.Name = "menuFileChangePassword"
        Me.menuFileChangePassword.Text = "Change Password..."
        '
        'menuFileExit
        '
        Me.menuFileExit.BeginGroup = True
        Me.menuFileExit.GlobalName = "menuFileExit"
        Me.menuFileExit.Icon = CType(resources.GetObject("menuFileExit.Icon"), System.Drawing.Icon)
        Me.menuFileExit.Name = "menuFileExit"
        Me.menuFileExit.Text = "Exit"
        Me.menuFileExit.Tooltip = "Exit SoilMate"
        '
        'menuTools
        '
        Me.menuTools.GlobalName = "menuTools"
        Me.menuTools.Name = "menuTools"
        Me.menuTools.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menuToolsMainMenu, Me.menuToolsSOF, Me.menuToolsSIF, Me.menuToolsDownloadBarcodes, Me.menuToolsBackupRestore, Me.menuToolsUploadDatabase, Me.menuToolsDownloadDatabase, Me.menuToolsLiveUpdate, Me.menuToolsWebImport, Me.menuToolsGetApplicationComments, Me.menuToolsGetTimingComments, Me.menuToolsOptions, Me.menuToolsAdviserBitmap})
        Me.menuTools.Text = "&Tools"
        '
        'menuToolsMainMenu
        '
        Me.menuToolsMainMenu.BeginGroup = True
        Me.menuToolsMainMenu.Name = "menuToolsMainMenu"
        Me.menuToolsMainMenu.Text = "Main Menu ..."
        '
        'menuToolsSOF
        '
        Me.menuToolsSOF.GlobalName = "menuToolsSOF"
        Me.menuToolsSOF.Image = CType(resources.GetObject("menuToolsSOF.Image"), System.Drawing.Image)
        Me.menuToolsSOF.Name = "menuToolsSOF"
        Me.menuToolsSOF.Text = "Sample Order Forms"
        '
        'menuToolsSIF
        '
        Me.menuToolsSIF.GlobalName = "menuToolsSIF"
        Me.menuToolsSIF.Image = CType(resources.GetObject("menuToolsSIF.Image"), System.Drawing.Image)
        Me.menuToolsSIF.Name = "menuToolsSIF"
        Me.menuToolsSIF.Text = "Sample Information Forms"
        '
        'menuToolsDownloadBarcodes
        '
        Me.menuToolsDownloadBarcodes.BeginGroup = True
        Me.menuToolsDownloadBarcodes.GlobalName = "menuToolsDownloadBarcodes"
        Me.menuToolsDownloadBarcodes.Image = CType(resources.GetObject("menuToolsDownloadBarcodes.Image"), System.Drawing.Image)
        Me.menuToolsDownloadBarcodes.Name = "menuToolsDownloadBarcodes"
        Me.menuToolsDownloadBarcodes.Text = "Download Barcodes"
        '
        'menuToolsBackupRestore
        '
        Me.menuToolsBackupRestore.BeginGroup = True
        Me.menuToolsBackupRestore.GlobalName = "menuToolsBackupRestore"
        Me.menuToolsBackupRestore.Icon = CType(resources.GetObject("menuToolsBackupRestore.Icon"), System.Drawing.Icon)
        Me.menuToolsBackupRestore.Name = "menuToolsBackupRestore"
        Me.menuToolsBackupRestore.Text = "Backup && Restore"
        '
        'menuToolsUploadDatabase
        '
        Me.menuToolsUploadDatabase.BeginGroup = True
        Me.menuToolsUploadDatabase.Icon = CType(resources.GetObject("menuToolsUploadDatabase.Icon"), System.Drawing.Icon)
        Me.menuToolsUploadDatabase.Name = "menuToolsUploadDatabase"
        Me.menuToolsUploadDatabase.Text = "Upload Database"
        '
        'menuToolsDownloadDatabase
        '
        Me.menuToolsDownloadDatabase.Icon = CType(resources.GetObject("menuToolsDownloadDatabase.Icon"), System.Drawing.Icon)
        Me.menuToolsDownloadDatabase.Name = "menuToolsDownloadDatabase"
        Me.menuToolsDownloadDatabase.Text = "Download Database"
        '
        'menuToolsLiveUpdate
        '
        Me.menuToolsLiveUpdate.BeginGroup = True
        Me.menuToolsLiveUpdate.GlobalName = "menuToolsLiveUpdate"
        Me.menuToolsLiveUpdate.Icon = CType(resources.GetObject("menuToolsLiveUpdate.Icon"), System.Drawing.Icon)
        Me.menuToolsLiveUpdate.Name = "menuToolsLiveUpdate"
        Me.menuToolsLiveUpdate.Text = "Live Update"
        '
        'menuToolsWebImport
        '
        Me.menuToolsWebImport.GlobalName = "menuToolsWebImport"
        Me.menuToolsWebImport.Icon = CType(resources.GetObject("menuToolsWebImport.Icon"), System.Drawing.Icon)
        Me.menuToolsWebImport.Name = "menuToolsWebImport"
        Me.menuToolsWebImport.Text = "Web Import"
        '
        'menuToolsGetApplicationComments
        '
        Me.menuToolsGetApplicationComments.BeginGroup = True
        Me.menuToolsGetApplicationComments.GlobalName = "menuToolsGetApplicationComments"
        Me.menuToolsGetApplicationComments.Image = CType(resources.GetObject("menuToolsGetApplicationComments.Image"), System.Drawing.Image)
        Me.menuToolsGetApplicationComments.Name = "menuToolsGetApplicationComments"
        Me.menuToolsGetApplicationComments.Text = "Get latest Application Comments"
        '
        'menuToolsGetTimingComments
        '
        Me.menuToolsGetTimingComments.GlobalName = "menuToolsGetTimingComments"
        Me.menuToolsGetTimingComments.Image = CType(resources.GetObject("menuToolsGetTimingComments.Image"), System.Drawing.Image)
        Me.menuToolsGetTimingComments.Name = "menuToolsGetTimingComments"
        Me.menuToolsGetTimingComments.Text = "Get latest Timing Comments"
        '
        'menuToolsOptions
        '
        Me.menuToolsOptions.BeginGroup = True
        Me.menuToolsOptions.GlobalName = "menuFileOptions"
        Me.menuToolsOptions.Icon = CType(resources.GetObject("menuToolsOptions.Icon"), System.Drawing.Icon)
        Me.menuToolsOptions.Name = "menuToolsOptions"
        Me.menuToolsOptions.Text = "Options..."
        '
        'menuToolsAdviserBitmap
        '
        Me.menuToolsAdviserBitmap.BeginGroup = True
        Me.menuToolsAdviserBitmap.GlobalName = "menuToolsAdviserBitmap"
        Me.menuToolsAdviserBitmap.Image = CType(resources.GetObject("menuToolsAdviserBitmap.Image"), System.Drawing.Image)
        Me.menuToolsAdviserBitmap.Name = "menuToolsAdviserBitmap"
        Me.menuToolsAdviserBitmap.Text = "Load Adviser Bitmap"
        '
        'menuReports
        '
        Me.menuReports.GlobalName = "menuReports"
        Me.menuReports.Name = "menuReports"
        Me.menuReports.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menu_Reports_BatchRecommendation, Me.menu_Reports_FertilizerSummary, Me.menu_Reports_PaddockPlan, Me.menuSOF, Me.menu_Reports_RecommendationLabtestCount, Me.menu_LabLabel})
        Me.menuReports.Text = "&Reports"
        '
        'menu_Reports_BatchRecommendation
        '
        Me.menu_Reports_BatchRecommendation.GlobalName = "menuReportsBatchRecommendation"
        Me.menu_Reports_BatchRecommendation.Icon = CType(resources.GetObject("menu_Reports_BatchRecommendation.Icon"), System.Drawing.Icon)
        Me.menu_Reports_BatchRecommendation.Name = "menu_Reports_BatchRecommendation"
        Me.menu_Reports_BatchRecommendation.Text = "Batch Recommendation Print"
        '
        'menu_Reports_FertilizerSummary
        '
        Me.menu_Reports_FertilizerSummary.GlobalName = "menuReportsFertilizerSummary"
        Me.menu_Reports_FertilizerSummary.Icon = CType(resources.GetObject("menu_Reports_FertilizerSummary.Icon"), System.Drawing.Icon)
        Me.menu_Reports_FertilizerSummary.Name = "menu_Reports_FertilizerSummary"
        Me.menu_Reports_FertilizerSummary.Text = "Fertilizer Summary"
        '
        'menu_Reports_PaddockPlan
        '
        Me.menu_Reports_PaddockPlan.GlobalName = "menuReportsPaddockPlan"
        Me.menu_Reports_PaddockPlan.Icon = CType(resources.GetObject("menu_Reports_PaddockPlan.Icon"), System.Drawing.Icon)
        Me.menu_Reports_PaddockPlan.Name = "menu_Reports_PaddockPlan"
        Me.menu_Reports_PaddockPlan.Text = "Paddock Plan"
        '
        'menuSOF
        '
        Me.menuSOF.Icon = CType(resources.GetObject("menuSOF.Icon"), System.Drawing.Icon)
        Me.menuSOF.Name = "menuSOF"
        Me.menuSOF.Text = "SoilMate Order Form"
        '
        'menu_Reports_RecommendationLabtestCount
        '
        Me.menu_Reports_RecommendationLabtestCount.Icon = CType(resources.GetObject("menu_Reports_RecommendationLabtestCount.Icon"), System.Drawing.Icon)
        Me.menu_Reports_RecommendationLabtestCount.Name = "menu_Reports_RecommendationLabtestCount"
        Me.menu_Reports_RecommendationLabtestCount.Text = "Recommendation Lab Test Count"
        '
        'menu_LabLabel
        '
        Me.menu_LabLabel.Icon = CType(resources.GetObject("menu_LabLabel.Icon"), System.Drawing.Icon)
        Me.menu_LabLabel.Name = "menu_LabLabel"
        Me.menu_LabLabel.Text = "Laboratory Address"
        '
        'menuImportExport
        '
        Me.menuImportExport.GlobalName = "menuFileImpExp"
        Me.menuImportExport.Name = "menuImportExport"
        Me.menuImportExport.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menu_ExportMergeExport, Me.menu_ExportMergeImport, Me.menu_ExportTrendAnalysis, Me.menu_ExportSoilMate, Me.menu_ExportOtherProducts, Me.menu_ImportOtherProducts, Me.menu_ExportAdviserComments, Me.menu_ImportAdviserComments, Me.menu_ExportEvalModelParameter, Me.menu_ImportEvalModelParameter, Me.menu_ImportNASExport, Me.menu_ImportTradename})
        Me.menuImportExport.Text = "Import/Export"
        '
        'menu_ExportMergeExport
        '
        Me.menu_ExportMergeExport.GlobalName = "menuFileExportMergeExport"
        Me.menu_ExportMergeExport.Name = "menu_ExportMergeExport"
        Me.menu_ExportMergeExport.Text = "Merge - Export..."
        '
        'menu_ExportMergeImport
        '
        Me.menu_ExportMergeImport.GlobalName = "menuFileExportMergeImport"
        Me.menu_ExportMergeImport.Name = "menu_ExportMergeImport"
        Me.menu_ExportMergeImport.Text = "Merge - Import..."
        '
        'menu_ExportTrendAnalysis
        '
        Me.menu_ExportTrendAnalysis.BeginGroup = True
        Me.menu_ExportTrendAnalysis.Name = "menu_ExportTrendAnalysis"
        Me.menu_ExportTrendAnalysis.Text = "Export for Trend Analysis"
        '
        'menu_ExportSoilMate
        '
        Me.menu_ExportSoilMate.BeginGroup = True
        Me.menu_ExportSoilMate.GlobalName = "menuFileExportSoilMate"
        Me.menu_ExportSoilMate.Name = "menu_ExportSoilMate"
        Me.menu_ExportSoilMate.Text = "Export to Fieldwise Adviser©..."
        '
        'menu_ExportOtherProducts
        '
        Me.menu_ExportOtherProducts.BeginGroup = True
        Me.menu_ExportOtherProducts.Name = "menu_ExportOtherProducts"
        Me.menu_ExportOtherProducts.Text = "Export Other Products..."
        '
        'menu_ImportOtherProducts
        '
        Me.menu_ImportOtherProducts.Name = "menu_ImportOtherProducts"
        Me.menu_ImportOtherProducts.Text = "Import Other Products..."
        '
        'menu_ExportAdviserComments
        '
        Me.menu_ExportAdviserComments.BeginGroup = True
        Me.menu_ExportAdviserComments.GlobalName = "menuFileExportAdviserComments"
        Me.menu_ExportAdviserComments.Name = "menu_ExportAdviserComments"
        Me.menu_ExportAdviserComments.Text = "Export Adviser Comments..."
        '
        'menu_ImportAdviserComments
        '
        Me.menu_ImportAdviserComments.GlobalName = "menuFileImportAdviserComments"
        Me.menu_ImportAdviserComments.Name = "menu_ImportAdviserComments"
        Me.menu_ImportAdviserComments.Text = "Import Adviser Comments..."
        '
        'menu_ExportEvalModelParameter
        '
        Me.menu_ExportEvalModelParameter.BeginGroup = True
        Me.menu_ExportEvalModelParameter.GlobalName = "menuFileExportEvalModelParameter"
        Me.menu_ExportEvalModelParameter.Name = "menu_ExportEvalModelParameter"
        Me.menu_ExportEvalModelParameter.Text = "Export Evalutation Model Parameter..."
        '
        'menu_ImportEvalModelParameter
        '
        Me.menu_ImportEvalModelParameter.GlobalName = "menuFileImportEvalModelParameter"
        Me.menu_ImportEvalModelParameter.Name = "menu_ImportEvalModelParameter"
        Me.menu_ImportEvalModelParameter.Text = "Import Evalutation Model Parameter..."
        '
        'menu_ImportNASExport
        '
        Me.menu_ImportNASExport.BeginGroup = True
        Me.menu_ImportNASExport.Name = "menu_ImportNASExport"
        Me.menu_ImportNASExport.Text = "Import from NAS Export"
        '
        'menu_ImportTradename
        '
        Me.menu_ImportTradename.BeginGroup = True
        Me.menu_ImportTradename.Name = "menu_ImportTradename"
        Me.menu_ImportTradename.Text = "Import Tradename"
        '
        'menuWindow
        '
        Me.menuWindow.GlobalName = "menuWindow"
        Me.menuWindow.Name = "menuWindow"
        Me.menuWindow.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menuWindowMaximizedAll, Me.menuWindowMinimizedAll, Me.menuWindowCloseAll})
        Me.menuWindow.Text = "&Window"
        '
        'menuWindowMaximizedAll
        '
        Me.menuWindowMaximizedAll.GlobalName = "menuWindowMaximizedAll"
        Me.menuWindowMaximizedAll.Icon = CType(resources.GetObject("menuWindowMaximizedAll.Icon"), System.Drawing.Icon)
        Me.menuWindowMaximizedAll.Name = "menuWindowMaximizedAll"
        Me.menuWindowMaximizedAll.Text = "&Maximise All"
        '
        'menuWindowMinimizedAll
        '
        Me.menuWindowMinimizedAll.GlobalName = "menuWindowMinimizedAll"
        Me.menuWindowMinimizedAll.Name = "menuWindowMinimizedAll"
        Me.menuWindowMinimizedAll.Text = "Mi&nimise All"
        '
        'menuWindowCloseAll
        '
        Me.menuWindowCloseAll.GlobalName = "menuWindowCloseAll"
        Me.menuWindowCloseAll.Name = "menuWindowCloseAll"
        Me.menuWindowCloseAll.Text = "&Close All"
        '
        'menuHelp
        '
        Me.menuHelp.GlobalName = "menuHelp"
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menuHelpSoilMateUpdate, Me.menuHelpSoilMate, Me.menuHelpInformationLibrary, Me.menuHelpAbout})
        Me.menuHelp.Text = "&Help"
        '
        'menuHelpSoilMateUpdate
        '
        Me.menuHelpSoilMateUpdate.GlobalName = "menuHelpSoilMateUpdate"
        Me.menuHelpSoilMateUpdate.Icon = CType(resources.GetObject("menuHelpSoilMateUpdate.Icon"), System.Drawing.Icon)
        Me.menuHelpSoilMateUpdate.Name = "menuHelpSoilMateUpdate"
        Me.menuHelpSoilMateUpdate.Text = "SoilMate Update"
        '
        'menuHelpSoilMate
        '
        Me.menuHelpSoilMate.BeginGroup = True
        Me.menuHelpSoilMate.GlobalName = "menuHelpSoilMate"
        Me.menuHelpSoilMate.Icon = CType(resources.GetObject("menuHelpSoilMate.Icon"), System.Drawing.Icon)
        Me.menuHelpSoilMate.Name = "menuHelpSoilMate"
        Me.menuHelpSoilMate.Text = "Help Topics"
        Me.menuHelpSoilMate.Visible = False
        '
        'menuHelpInformationLibrary
        '
        Me.menuHelpInformationLibrary.GlobalName = "menuHelpInformationLibrary"
        Me.menuHelpInformationLibrary.Icon = CType(resources.GetObject("menuHelpInformationLibrary.Icon"), System.Drawing.Icon)
        Me.menuHelpInformationLibrary.Name = "menuHelpInformationLibrary"
        Me.menuHelpInformationLibrary.Text = "Information Library"
        '
        'menuHelpAbout
        '
        Me.menuHelpAbout.BeginGroup = True
        Me.menuHelpAbout.GlobalName = "menuHelpAbout"
        Me.menuHelpAbout.Icon = CType(resources.GetObject("menuHelpAbout.Icon"), System.Drawing.Icon)
        Me.menuHelpAbout.Name = "menuHelpAbout"
        Me.menuHelpAbout.Text = "About"
        '
        'mainToolBar
        '
        Me.mainToolBar.AccessibleDescription = "DotNetBar Bar (mainToolBar)"
        Me.mainToolBar.AccessibleName = "DotNetBar Bar"
        Me.mainToolBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.mainToolBar.DockLine = 1
        Me.mainToolBar.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.mainToolBar.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.Handle
        Me.mainToolBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.buttonToolsDownloadBarcodes, Me.buttonLabTestImport, Me.buttonBatchRecommendationPrint, Me.buttonExit})
        Me.mainToolBar.Location = New System.Drawing.Point(0, 25)
        Me.mainToolBar.Name = "mainToolBar"
        Me.mainToolBar.Size = New System.Drawing.Size(108, 25)
        Me.mainToolBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.mainToolBar.TabIndex = 1
        Me.mainToolBar.TabStop = False
        Me.mainToolBar.Text = "Main ToolBar"
        '
        'buttonToolsDownloadBarcodes
        '
        Me.buttonToolsDownloadBarcodes.GlobalName = "buttonToolsDownloadBarcodes"
        Me.buttonToolsDownloadBarcodes.Image = CType(resources.GetObject("buttonToolsDownloadBarcodes.Image"), System.Drawing.Image)
        Me.buttonToolsDownloadBarcodes.Name = "buttonToolsDownloadBarcodes"
        Me.buttonToolsDownloadBarcodes.Text = "Download Barcodes"
        '
        'buttonLabTestImport
        '
        Me.buttonLabTestImport.GlobalName = "buttonLabTestImport"
        Me.buttonLabTestImport.Icon = CType(resources.GetObject("buttonLabTestImport.Icon"), System.Drawing.Icon)
        Me.buttonLabTestImport.Name = "buttonLabTestImport"
        Me.buttonLabTestImport.Text = "Lab Test Import"
        Me.buttonLabTestImport.Tooltip = "Import Lab Test Results"
        '
        'buttonBatchRecommendationPrint
        '
        Me.buttonBatchRecommendationPrint.GlobalName = "buttonBatchRecommendationPrint"
        Me.buttonBatchRecommendationPrint.Icon = CType(resources.GetObject("buttonBatchRecommendationPrint.Icon"), System.Drawing.Icon)
        Me.buttonBatchRecommendationPrint.Name = "buttonBatchRecommendationPrint"
        Me.buttonBatchRecommendationPrint.Text = "Batch Recommendation Print"
        Me.buttonBatchRecommendationPrint.Tooltip = "Batch Recommendation Print"
        '
        'buttonExit
        '
        Me.buttonExit.BeginGroup = True
        Me.buttonExit.GlobalName = "buttonExit"
        Me.buttonExit.Icon = CType(resources.GetObject("buttonExit.Icon"), System.Drawing.Icon)
        Me.buttonExit.Name = "buttonExit"
        Me.buttonExit.Text = "Exit"
        Me.buttonExit.Tooltip = "Exit SoilMate"
        '
        'barTopDockSite
        '
        Me.barTopDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barTopDockSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.barTopDockSite.Location = New System.Drawing.Point(0, 50)
        Me.barTopDockSite.Name = "barTopDockSite"
        Me.barTopDockSite.Size = New System.Drawing.Size(920, 0)
        Me.barTopDockSite.TabIndex = 5
        Me.barTopDockSite.TabStop = False
        '
        'contextMenu_Bar
        '
        Me.contextMenu_Bar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.contextMenu_TreeAction, Me.contextMenu_ListAction})
        Me.contextMenu_Bar.Location = New System.Drawing.Point(482, 114)
        Me.contextMenu_Bar.Name = "contextMenu_Bar"
        Me.contextMenu_Bar.Size = New System.Drawing.Size(150, 25)
        Me.contextMenu_Bar.Stretch = True
        Me.contextMenu_Bar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.contextMenu_Bar.TabIndex = 34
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
        'DockSite5
        '
        Me.DockSite5.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite5.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite5.Location = New System.Drawing.Point(0, 0)
        Me.DockSite5.Name = "DockSite5"
        Me.DockSite5.Size = New System.Drawing.Size(920, 0)
        Me.DockSite5.TabIndex = 28
        Me.DockSite5.TabStop = False
        Me.DockSite5.Visible = False
        '
        'DockSite6
        '
        Me.DockSite6.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite6.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite6.Location = New System.Drawing.Point(0, 0)
        Me.DockSite6.Name = "DockSite6"
        Me.DockSite6.Size = New System.Drawing.Size(0, 481)
        Me.DockSite6.TabIndex = 26
        Me.DockSite6.TabStop = False
        '
        'DockSite7
        '
        Me.DockSite7.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite7.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite7.Location = New System.Drawing.Point(920, 0)
        Me.DockSite7.Name = "DockSite7"
        Me.DockSite7.Size = New System.Drawing.Size(0, 481)
        Me.DockSite7.TabIndex = 27
        Me.DockSite7.TabStop = False
        '
        'dotnetbar_ActionMenu
        '
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.dotnetbar_ActionMenu.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.dotnetbar_ActionMenu.BottomDockSite = Me.DockSite8
        Me.dotnetbar_ActionMenu.LeftDockSite = Me.DockSite6
        Me.dotnetbar_ActionMenu.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.dotnetbar_ActionMenu.ParentForm = Nothing
        Me.dotnetbar_ActionMenu.RightDockSite = Me.DockSite7
        Me.dotnetbar_ActionMenu.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.dotnetbar_ActionMenu.ToolbarBottomDockSite = Me.DockSite9
        Me.dotnetbar_ActionMenu.ToolbarLeftDockSite = Me.DockSite10
        Me.dotnetbar_ActionMenu.ToolbarRightDockSite = Me.DockSite11
        Me.dotnetbar_ActionMenu.ToolbarTopDockSite = Me.DockSite12
        Me.dotnetbar_ActionMenu.TopDockSite = Me.DockSite5
        '
        'DockSite8
        '
        Me.DockSite8.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite8.Location = New System.Drawing.Point(0, 481)
        Me.DockSite8.Name = "DockSite8"
        Me.DockSite8.Size = New System.Drawing.Size(920, 0)
        Me.DockSite8.TabIndex = 29
        Me.DockSite8.TabStop = False
        '
        'DockSite9
        '
        Me.DockSite9.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite9.Location = New System.Drawing.Point(0, 481)
        Me.DockSite9.Name = "DockSite9"
        Me.DockSite9.Size = New System.Drawing.Size(920, 0)
        Me.DockSite9.TabIndex = 33
        Me.DockSite9.TabStop = False
        '
        'DockSite10
        '
        Me.DockSite10.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite10.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite10.Location = New System.Drawing.Point(0, 0)
        Me.DockSite10.Name = "DockSite10"
        Me.DockSite10.Size = New System.Drawing.Size(0, 481)
        Me.DockSite10.TabIndex = 30
        Me.DockSite10.TabStop = False
        '
        'DockSite11
        '
        Me.DockSite11.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite11.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite11.Location = New System.Drawing.Point(920, 0)
        Me.DockSite11.Name = "DockSite11"
        Me.DockSite11.Size = New System.Drawing.Size(0, 481)
        Me.DockSite11.TabIndex = 31
        Me.DockSite11.TabStop = False
        '
        'DockSite12
        '
        Me.DockSite12.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite12.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite12.Location = New System.Drawing.Point(0, 0)
        Me.DockSite12.Name = "DockSite12"
        Me.DockSite12.Size = New System.Drawing.Size(920, 0)
        Me.DockSite12.TabIndex = 32
        Me.DockSite12.TabStop = False
        '
        'splExplorer
        '
        Me.splExplorer.Location = New System.Drawing.Point(280, 50)
        Me.splExplorer.Name = "splExplorer"
        Me.splExplorer.Size = New System.Drawing.Size(3, 411)
        Me.splExplorer.TabIndex = 22
        Me.splExplorer.TabStop = False
        '
        'pnlTreeView
        '
        Me.pnlTreeView.Controls.Add(Me.navigation_Tree)
        Me.pnlTreeView.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTreeView.Location = New System.Drawing.Point(0, 50)
        Me.pnlTreeView.Name = "pnlTreeView"
        Me.pnlTreeView.Size = New System.Drawing.Size(280, 411)
        Me.pnlTreeView.TabIndex = 25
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
        Me.navigation_Tree.Size = New System.Drawing.Size(280, 411)
        Me.navigation_Tree.TabIndex = 13
        '
        'spcRight
        '
        Me.spcRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcRight.IsSplitterFixed = True
        Me.spcRight.Location = New System.Drawing.Point(283, 50)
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
        Me.spcRight.Size = New System.Drawing.Size(637, 411)
        Me.spcRight.SplitterDistance = 28
        Me.spcRight.TabIndex = 53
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
        Me.spcListTop.Size = New System.Drawing.Size(637, 28)
        Me.spcListTop.SplitterDistance = 565
        Me.spcListTop.TabIndex = 0
        '
        'fltExplorer
        '
        Me.fltExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fltExplorer.ExplorerListColumnCollection = Nothing
        Me.fltExplorer.Location = New System.Drawing.Point(0, 0)
        Me.fltExplorer.Name = "fltExplorer"
        Me.fltExplorer.ShowText = False
        Me.fltExplorer.Size = New System.Drawing.Size(565, 28)
        Me.fltExplorer.TabIndex = 57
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
        Me.list_Explorer.Size = New System.Drawing.Size(637, 379)
        Me.list_Explorer.TabIndex = 52
        Me.list_Explorer.UseCompatibleStateImageBehavior = False
        '
        'form_Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(920, 481)
        Me.Controls.Add(Me.spcRight)
        Me.Controls.Add(Me.contextMenu_Bar)
        Me.Controls.Add(Me.splExplorer)
        Me.Controls.Add(Me.pnlTreeView)
        Me.Controls.Add(Me.barLeftDockSite)
        Me.Controls.Add(Me.barRightDockSite)
        Me.Controls.Add(Me.barTopDockSite)
        Me.Controls.Add(Me.barBottomDockSite)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite4)
        Me.Controls.Add(Me.DockSite5)
        Me.Controls.Add(Me.DockSite6)
        Me.Controls.Add(Me.DockSite7)
        Me.Controls.Add(Me.DockSite8)
        Me.Controls.Add(Me.DockSite10)
        Me.Controls.Add(Me.DockSite11)
        Me.Controls.Add(Me.DockSite12)
        Me.Controls.Add(Me.DockSite9)
        Me.Name = "form_Main"
        Me.Text = "FIELDWISE SoilMate"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.DockSite4.ResumeLayout(False)
        CType(Me.mainStatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockSite3.ResumeLayout(False)
        CType(Me.mainMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mainToolBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.contextMenu_Bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTreeView.ResumeLayout(False)
        Me.spcRight.Panel1.ResumeLayout(False)
        Me.spcRight.Panel2.ResumeLayout(False)
        Me.spcRight.ResumeLayout(False)
        Me.spcListTop.Panel1.ResumeLayout(False)
        Me.spcListTop.Panel2.ResumeLayout(False)
        Me.spcListTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
