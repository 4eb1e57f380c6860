' Holds the main form's state fields and its ribbon menu controls, and builds and disposes the
' form. The constructor runs InitializeComponent before reading Text, so m_formTitle captures
' whatever title that call leaves on the form. The menu items, dock sites and bar manager are
' declared WithEvents, so handler methods in any part of this partial class can attach to them
' with Handles clauses. The sort, filter and loading fields start at neutral defaults: no sort
' column, ascending order, no row filter and not loading.
Imports System.IO
Imports System.Collections.Generic
Imports SoilMate.Data
Imports SoilMate.Extensions

Imports SoilMate.GeneralFunctions

Partial Public Class form_Main
    Inherits System.Windows.Forms.Form

#Region "Variable"
    'Form Variable

#Region "Ribbon Bar"
    'Tree List Variable
    Private m_treeDropElementStyle As New DevComponents.DotNetBar.ElementStyle
    'List Ribbon Variable
#End Region

    ''' <summary>
    ''' Created together with the form and held as a private field for the form's lifetime; this
    ''' code does not place it on the form.
    ''' </summary>
    Private m_rtbConvert As New RichTextBox

    ''' <summary>
    ''' Starts False, so a new form does not begin in a loading state.
    ''' </summary>
    Private m_loading As Boolean = False
    ''' <summary>
    ''' As a Dictionary, each string key maps to at most one ExplorerIcon; calling Add with a key
    ''' that is already present throws.
    ''' </summary>
    Private m_explorerIconCollection As New Dictionary(Of String, SoilMate.Data.ExplorerIcon)
    Private m_explorerFilter As New SoilMate.Data.ExplorerFilter

    ''' <summary>
    ''' An empty string means no sort column has been chosen yet; the direction is kept separately
    ''' in m_sortSequence.
    ''' </summary>
    Private m_sortColumn As String = ""
    ''' <summary>
    ''' Defaults to ascending, so the first sort on a column runs ascending unless other code
    ''' changes this field.
    ''' </summary>
    Private m_sortSequence As SortSequences = SortSequences.ASC
    ''' <summary>
    ''' An empty string means no row filter is in force.
    ''' </summary>
    Private m_rowFilter As String = ""
#End Region

#Region "Instance"
    ''' <summary>
    ''' Each form instance gets its own DataUtil, created when the form is constructed.
    ''' </summary>
    Private m_dataUtil As New DataUtil
#End Region

    Public Sub New()
        InitializeComponent()
        ' Assigned after InitializeComponent, so the resource icon replaces any icon that call may
        ' have set.
        Icon = My.Resources.SoilMate
        m_formTitle = Text
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, the explicit Dispose path,
        ' and not when the finalizer runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called last and on both paths, so the base form cleans up after the component container
        ' is gone.
        MyBase.Dispose(disposing)
    End Sub

#Region "~~~~~~~~~~~~~~~~~ Ribbon ~~~~~~~~~~~~~~~~~"
    ''' <summary>
    ''' WithEvents lets Handles clauses in this partial class attach to the manager's events.
    ''' </summary>
    Private WithEvents DotNetBarManagerMain As DevComponents.DotNetBar.DotNetBarManager

#Region "Dock Sites"
    ''' <summary>
    ''' The four edge dock sites are declared here alongside DockSite1 through DockSite4.
    ''' </summary>
    Private WithEvents barLeftDockSite As DevComponents.DotNetBar.DockSite
    Private WithEvents barRightDockSite As DevComponents.DotNetBar.DockSite
    Private WithEvents barTopDockSite As DevComponents.DotNetBar.DockSite
    Private WithEvents barBottomDockSite As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite1 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite2 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite3 As DevComponents.DotNetBar.DockSite
    Private WithEvents DockSite4 As DevComponents.DotNetBar.DockSite
#End Region

    Private WithEvents mainMenu As DevComponents.DotNetBar.Bar

#Region "Menu - File"
    Private WithEvents menuFile As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menuFileLabTestImport As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menu_ExportMergeExport As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_ExportMergeImport As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_ExportSoilMate As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menu_ImportAdviserComments As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_ExportAdviserComments As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menu_ImportEvalModelParameter As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_ExportEvalModelParameter As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menuFileUpdateLicence As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuFileChangePassword As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuFileExit As DevComponents.DotNetBar.ButtonItem
#End Region

#Region "Menu - Tools"
    Private WithEvents menuTools As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menuToolsSOF As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuToolsSIF As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuToolsDownloadBarcodes As DevComponents.DotNetBar.ButtonItem


    Private WithEvents menuToolsBackupRestore As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuToolsLiveUpdate As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuToolsWebImport As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menuToolsGetApplicationComments As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuToolsGetTimingComments As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menuToolsAdviserBitmap As DevComponents.DotNetBar.ButtonItem
#End Region

#Region "Menu - Reports"
    Private WithEvents menuReports As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_Reports_BatchRecommendation As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_Reports_FertilizerSummary As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menu_Reports_PaddockPlan As DevComponents.DotNetBar.ButtonItem
#End Region

#Region "Menu - Window"
    Private WithEvents menuWindow As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuWindowMaximizedAll As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuWindowMinimizedAll As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuWindowCloseAll As DevComponents.DotNetBar.ButtonItem
#End Region

#Region "Menu - Help"
    Private WithEvents menuHelp As DevComponents.DotNetBar.ButtonItem

    Private WithEvents menuHelpSoilMateUpdate As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuHelpSoilMate As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuHelpInformationLibrary As DevComponents.DotNetBar.ButtonItem
    Private WithEvents menuHelpAbout As DevComponents.DotNetBar.ButtonItem
#End Region

#End Region

End Class
