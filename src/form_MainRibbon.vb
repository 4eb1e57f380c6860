' Declares the designer half of the main ribbon window, a C1RibbonForm: its ribbon menus, buttons
' and text boxes, the split containers, tree panel, filter and list controls, and the private
' state the rest of the class works with. The controls are Friend WithEvents fields, so handlers
' elsewhere in the partial class bind to them through Handles clauses, and assigning a new object
' to a field moves those handlers to it. The private fields keep tree drag-and-drop progress,
' filters, explorer data and ribbon images alive between separate event calls.
Imports SoilMate.Data.DataUtil
Imports System.Net.NetworkInformation
Imports SoilMate.SynchronizeCloudPlatformWebservice
Imports SoilMate.Recommendation

Imports C1.C1Excel
Imports System.Management
Imports DevComponents.DotNetBar.Controls
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls, and WithEvents is what
    ''' lets handler methods use Handles on them, at the cost of a property wrapper around each
    ''' field.
    ''' </summary>
    Friend WithEvents rbmFormSOF As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbmFormSIF As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbbFormOrderForm As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbHomeReloadLabResult As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbHomeDownloadNewLabResult As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbsAbout As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbbDatabaseUpdater As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlTreeView As System.Windows.Forms.Panel
    Friend WithEvents cboTreeFilter As System.Windows.Forms.ComboBox
    Friend WithEvents spcRight As System.Windows.Forms.SplitContainer
    Friend WithEvents spcListTop As System.Windows.Forms.SplitContainer
    Friend WithEvents fltExplorer As SoilMate.ctlListFilter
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
    ''' <summary>
    ''' MdiWindowListItem comes from DotNetBar rather than C1, so this window mixes both control
    ''' libraries.
    ''' </summary>
    Friend WithEvents MdiWindowListItem1 As DevComponents.DotNetBar.MdiWindowListItem
    Friend WithEvents rbbSupport As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbbOnline As C1.Win.C1Ribbon.RibbonButton

#Region "Private properties"
    Private m_formTitle As String
    ''' <summary>
    ''' Nodes are held by reference rather than by index, so a node removed from its tree stays
    ''' reachable here until the field is replaced or set to Nothing.
    ''' </summary>
    Private m_rightClickTreeNode As DevComponents.AdvTree.Node
    Private m_currentListNode As DevComponents.AdvTree.Node

    Private m_treeViews As Generic.List(Of DevComponents.AdvTree.AdvTree)
    ''' <summary>
    ''' Drag and drop arrives as separate mouse and drag event calls, so the dragged node, the
    ''' candidate drop nodes, the hover time and the rectangle below must live in fields to carry
    ''' state from one call to the next.
    ''' </summary>
    Private m_treeDragNode As DevComponents.AdvTree.Node
    Private m_treeDropNode As DevComponents.AdvTree.Node
    Private m_treeDropNodeLast As DevComponents.AdvTree.Node
    Private m_treeDropNodeHover As DevComponents.AdvTree.Node
    ''' <summary>
    ''' Date is a value type, so before its first assignment this holds Date.MinValue rather than
    ''' Nothing.
    ''' </summary>
    Private m_treeNodeHoverTime As Date
    Private m_treeNodeDragBox As System.Drawing.Rectangle

    Private m_explorer As Data.Explorer
    ''' <summary>
    ''' The list is Nothing until it is created, so code must not add to or enumerate it before
    ''' then.
    ''' </summary>
    Private m_treeFilterCollection As Generic.List(Of Data.TreeFilter)

    Private m_oListPage As ListPage

    'Ribbon 
    ''' <summary>
    ''' Bitmap holds an unmanaged GDI+ image and implements IDisposable. Garbage collection alone
    ''' does not release it promptly, so replacing one of these fields without disposing the
    ''' previous image keeps that image alive until finalization.
    ''' </summary>
    Private m_bmpMinimizeRibbon16 As Bitmap
    Private m_bmpExpandRibbon16 As Bitmap


    Private m_bmpSplash As Bitmap

#End Region

End Class
