' Declares part of the main Windows Forms window, holding only private fields: a list of AdvTree
' controls plus related node references, a timestamp and a rectangle, a TreeFilter list, Explorer
' and ListPage references, DotNetBar bar and item references, and a title string.
Imports System.Collections.Generic
Imports System.Management
Imports SoilMate.Data
Imports SoilMate.Data.ServerUpdate.XMLMigrationLog
Imports System.IO.Compression
Imports SoilMate.Utility.Language
Imports System.ServiceProcess
Imports DevComponents.DotNetBar
Imports C1.Win.C1List
Imports SoilMate.Data.Parameter_Components
Imports SoilMate.Data.QuoteComponents
Imports SoilMate.Utility
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports System.Data.Linq
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Metro
Imports SoilMate.Web
Imports SoilMate.Data.Server

Partial Public Class form_Main
    Inherits System.Windows.Forms.Form
    Private components As System.ComponentModel.IContainer

#Region " Variables "
    ''' <summary>
    ''' Like the other reference-type fields here, this list starts as Nothing and must be created
    ''' before items are added.
    ''' </summary>
    Private m_treeViews As List(Of DevComponents.AdvTree.AdvTree)
    Private m_treeDragNode As DevComponents.AdvTree.Node
    Private m_treeDropNode As DevComponents.AdvTree.Node
    Private m_treeDropNodeLast As DevComponents.AdvTree.Node
    Private m_treeDropNodeHover As DevComponents.AdvTree.Node
    ''' <summary>
    ''' DateTime is a value type, so before assignment this holds DateTime.MinValue rather than
    ''' Nothing.
    ''' </summary>
    Private m_treeNodeHoverTime As DateTime
    ''' <summary>
    ''' Rectangle is a structure, so before assignment this equals Rectangle.Empty, with zero
    ''' position and size.
    ''' </summary>
    Private m_treeNodeDragBox As System.Drawing.Rectangle
    Private m_currentListNode As DevComponents.AdvTree.Node
    Private m_rightClickTreeNode As DevComponents.AdvTree.Node
    Private m_treeFilterCollection As List(Of TreeFilter)
    Private m_explorer As Explorer
    Private m_oListPage As ListPage
    Private m_actionMenu As DevComponents.DotNetBar.Bar
    Private m_actionToolbar As DevComponents.DotNetBar.Bar
    Private m_parentActionMenu As BaseItem
    Private m_parentActionToolbar As DevComponents.DotNetBar.Bar
    ''' <summary>
    ''' Starts as Nothing, not an empty string.
    ''' </summary>
    Private m_formTitle As String
#End Region

End Class
