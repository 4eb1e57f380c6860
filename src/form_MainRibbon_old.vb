' Declares the controls and private state of a ribbon-style main window built on the C1 ribbon
' form. The fields cover ribbon tabs, groups, menus, buttons, toggle buttons, check boxes, combo
' boxes and text boxes, plus Windows Forms split containers, a navigation pane, combo boxes and a
' list view. Because the controls are declared WithEvents, any method of the class can attach to
' their events with a Handles clause. The private fields hold state kept between events: tree
' nodes, tree drag data with a hover timestamp, an explorer data object, tree filters, list paging
' and bitmaps.
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports C1.Win.C1Ribbon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' Friend scope lets other code in the same assembly reach these controls directly, and
    ''' WithEvents re-binds any Handles clauses when a field is reassigned.
    ''' </summary>
    Friend WithEvents rbcFormatGPSDatum As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents rbcFormatGPSGrid As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents rbbToolsChangePassword As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbToolsUpdateLicence As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbsToolsWebImport As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbsToolsGetTimingComments As C1.Win.C1Ribbon.RibbonSeparator
    ''' <summary>
    ''' RibbonCheckBox keeps a checked state between clicks, so its value can be read at any time
    ''' rather than only in a click handler.
    ''' </summary>
    Friend WithEvents rbcToolsUseWebServiceForBarcode As C1.Win.C1Ribbon.RibbonCheckBox
    Friend WithEvents rbcToolsMaximiseRecommendationScreen As C1.Win.C1Ribbon.RibbonCheckBox
    Friend WithEvents rbbFormatSoilHealthDefaultColor As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbFormatNutrientDefaultColor As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbFormatAnalyteStatusDefaultColor As C1.Win.C1Ribbon.RibbonButton
    ''' <summary>
    ''' These are toggle buttons, so each keeps a pressed state, unlike the plain RibbonButton
    ''' fields around them.
    ''' </summary>
    Friend WithEvents rbbPageNumberNo As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbbPageNumberDefault As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbbFormatDefaultGPSCoordinates As C1.Win.C1Ribbon.RibbonButton
    ''' <summary>
    ''' RibbonMenu opens a drop-down of items, so actions in it are reached through its items rather
    ''' than the menu itself.
    ''' </summary>
    Friend WithEvents rbmReportsLabLabel As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbtForm As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents rbgSampleForms As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbmFormSOF As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbmFormSIF As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbbFormOrderForm As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbHomeReloadLabResult As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbHomeDownloadNewLabResult As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbsAbout As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbbDatabaseUpdater As C1.Win.C1Ribbon.RibbonButton
    ''' <summary>
    ''' These Windows Forms fields sit beside the ribbon items in the same declaration list, and the
    ''' two kinds come from different libraries with separate event models.
    ''' </summary>
    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlTreeView As System.Windows.Forms.Panel
    Friend WithEvents navigation_Tree As DevComponents.DotNetBar.NavigationPane
    Friend WithEvents cboTreeFilter As System.Windows.Forms.ComboBox
    Friend WithEvents spcRight As System.Windows.Forms.SplitContainer
    Friend WithEvents spcListTop As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' The filter field uses the type ctlListFilter, which comes from none of the namespaces
    ''' imported above.
    ''' </summary>
    Friend WithEvents fltExplorer As ctlListFilter
    Friend WithEvents cboListPage As System.Windows.Forms.ComboBox
    Friend WithEvents list_Explorer As System.Windows.Forms.ListView
    Friend WithEvents rbgAdminRefData As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbtUsername As C1.Win.C1Ribbon.RibbonTextBox
    Friend WithEvents rbtPassword As C1.Win.C1Ribbon.RibbonTextBox
    Friend WithEvents rbUpdateRefData As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbgProducts As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbbProducts As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbSuppliers As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbToolsUploadToCentralDB As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbToolsDownloadToCentralDB As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbmSampleOrders As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbnPreLog1 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbnPreLog2 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbnPreLog3 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbCottonPetiole As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbToolsOpen As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbHomeModifyUploadOrders As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbHomeSSTExport As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbDorviRen As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbg3rdParty As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbbSST As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbgCP As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbbToolsSync As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbToolsResetCPClock As C1.Win.C1Ribbon.RibbonButton

    'stores the list view type for form
    ''' <summary>
    ''' This is Nothing until a title is stored.
    ''' </summary>
    Private m_formTitle As String

    'right click node store
    Private m_rightClickTreeNode As DevComponents.AdvTree.Node

    'Variable declaration for storing current list node
    Private m_currentListNode As DevComponents.AdvTree.Node 'Node

    'Variable declarations for treeview

    'Variable declarations for treeview drag and drop functions
    Private m_treeViews As List(Of DevComponents.AdvTree.AdvTree)
    ''' <summary>
    ''' Each of these node fields starts as Nothing, so code that reads them must handle the case
    ''' where no drag or hover has been recorded.
    ''' </summary>
    Private m_treeDragNode As DevComponents.AdvTree.Node
    Private m_treeDropNode As DevComponents.AdvTree.Node
    Private m_treeDropNodeLast As DevComponents.AdvTree.Node
    Private m_treeDropNodeHover As DevComponents.AdvTree.Node
    ''' <summary>
    ''' DateTime is a value type, so this field holds DateTime.MinValue, not Nothing, until it is
    ''' assigned.
    ''' </summary>
    Private m_treeNodeHoverTime As DateTime
    ''' <summary>
    ''' Rectangle is a structure, so this field always holds a value and cannot be tested against
    ''' Nothing.
    ''' </summary>
    Private m_treeNodeDragBox As Rectangle 'Needed to define when to start drag drop


    ''' <summary>
    ''' The field starts as Nothing, so any member access before assignment raises a
    ''' NullReferenceException.
    ''' </summary>
    Private m_explorer As SoilMate.Data.Explorer
    ' dictionary to hold the treeview custom image collection
    ''' <summary>
    ''' This is Nothing until a list is assigned, and it may be empty when no tree filters exist.
    ''' </summary>
    Private m_treeFilterCollection As System.Collections.Generic.List(Of SoilMate.Data.TreeFilter)
    'stores the sort column and sort sequence for each list
    Private m_oListPage As ListPage

    'the open forms count

    Private m_bmpMinimizeRibbon16 As Bitmap
    ''' <summary>
    ''' Bitmap holds GDI+ resources that are released only by Dispose, and keeping the images in
    ''' fields keeps them alive as long as the form references them.
    ''' </summary>
    Private m_bmpExpandRibbon16 As Bitmap


    ''' <summary>
    ''' This uses the same System.Drawing.Bitmap type as the two fields above, written with its
    ''' fully qualified name.
    ''' </summary>
    Private m_bmpSplash As System.Drawing.Bitmap

End Class
