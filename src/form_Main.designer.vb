Partial Class form_Main
    Inherits System.Windows.Forms.Form

    Private WithEvents mainToolBar As DevComponents.DotNetBar.Bar
    Private WithEvents buttonToolsDownloadBarcodes As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonLabTestImport As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonBatchRecommendationPrint As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonExit As DevComponents.DotNetBar.ButtonItem
    Private WithEvents mainStatusBar As DevComponents.DotNetBar.Bar
    Private WithEvents label_Status As DevComponents.DotNetBar.LabelItem
    Private WithEvents label_User As DevComponents.DotNetBar.LabelItem
    Private WithEvents menuToolsOptions As DevComponents.DotNetBar.ButtonItem
    Private WithEvents label_Licence As DevComponents.DotNetBar.LabelItem
    Private WithEvents menu_ExportOtherProducts As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_ImportOtherProducts As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuImportExport As DevComponents.DotNetBar.ButtonItem
    Private WithEvents contextMenu_Bar As DevComponents.DotNetBar.ContextMenuBar
    Private WithEvents contextMenu_TreeAction As DevComponents.DotNetBar.ButtonItem
    Private WithEvents contextMenu_ListAction As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents splExplorer As System.Windows.Forms.Splitter
    Friend WithEvents pnlTreeView As System.Windows.Forms.Panel
    Private WithEvents navigation_Tree As DevComponents.DotNetBar.NavigationPane
    Private WithEvents DockSite5 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite6 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite7 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite8 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite10 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite11 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite12 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite9 As DevComponents.DotNetBar.DockSite
    Private WithEvents dotnetbar_ActionMenu As DevComponents.DotNetBar.DotNetBarManager
    Private WithEvents menu_ImportNASExport As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_ExportTrendAnalysis As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuSOF As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_Reports_RecommendationLabtestCount As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuToolsUploadDatabase As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuToolsDownloadDatabase As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuToolsMainMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_ImportTradename As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_LabLabel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents spcRight As System.Windows.Forms.SplitContainer
    Friend WithEvents spcListTop As System.Windows.Forms.SplitContainer
    Friend WithEvents fltExplorer As SoilMate.ctlListFilter
    Friend WithEvents cboListPage As System.Windows.Forms.ComboBox
    Friend WithEvents list_Explorer As System.Windows.Forms.ListView
    Private WithEvents menuFileLabTestReload As DevComponents.DotNetBar.ButtonItem
End Class
