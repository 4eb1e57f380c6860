' Startup and shutdown for the main ribbon window. The constructor builds the designer components,
' sets the icon and picks a window title from the current user's licence detail. Activation
' refreshes the current views. Closing saves ribbon settings and uploads POs, then exits the
' application, with a flag stopping that sequence from re-entering itself.
Imports System
Imports System.ServiceProcess
Imports SoilMate.Data
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports C1.Win.C1Excel
Imports SoilMate.Recommendation

Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Private WithEvents mainStatusBar As DevComponents.DotNetBar.Bar
    Private WithEvents label_Status As DevComponents.DotNetBar.LabelItem
    Private WithEvents label_User As DevComponents.DotNetBar.LabelItem
    Private WithEvents label_Licence As DevComponents.DotNetBar.LabelItem
    Private WithEvents contextMenu_Bar As DevComponents.DotNetBar.ContextMenuBar
    Private WithEvents contextMenu_TreeAction As DevComponents.DotNetBar.ButtonItem
    Private WithEvents contextMenu_ListAction As DevComponents.DotNetBar.ButtonItem
    Private WithEvents navigation_Tree As DevComponents.DotNetBar.NavigationPane
    Private WithEvents tree_explorer As DevComponents.AdvTree.AdvTree

    Private m_treeDropElementStyle As DevComponents.DotNetBar.ElementStyle = New DevComponents.DotNetBar.ElementStyle()
    Private m_explorerFilter As SoilMate.Data.ExplorerFilter = New SoilMate.Data.ExplorerFilter()
    Private m_explorerIconCollection As Dictionary(Of String, SoilMate.Data.ExplorerIcon) = New Dictionary(Of String, SoilMate.Data.ExplorerIcon)()
    Private m_sortColumn As String = ""
    Private m_sortSequence As SortSequences = SortSequences.ASC
    Private m_rowFilter As String = ""
    Private m_rtbConvert As RichTextBox = New RichTextBox()
    Private m_dataUtil As DataUtil = New DataUtil()
    Private m_bInit As Boolean = False
    Private m_enterpriseAnalyteCollection As SoilMate.Recommendation.EnterpriseAnalyteCollection = New SoilMate.Recommendation.EnterpriseAnalyteCollection()
    Private m_nApplicationOpenFormsCount As Integer = 0
    Private m_bClosing As Boolean = False

    Private m_rbtLastSelected As C1.Win.C1Ribbon.RibbonTab = rbtHome
    Private m_rbbReportsDealerBitmapNone As C1.Win.C1Ribbon.RibbonButton = New C1.Win.C1Ribbon.RibbonButton()

    Public Sub New()
        InitializeComponent()
        ' Field initializers run before InitializeComponent, so the value taken at the declaration
        ' predates designer setup; it is read again here.
        m_rbtLastSelected = rbtHome

        Me.Icon = My.Resources.SoilMate
		' LabMatePlus wins when both licence flags are set; with neither, the title stays whatever
		' Text holds after designer setup.
		If g_currentUserLicenceDetail.ShowLabMatePlus Then
			Me.m_formTitle = "LabMatePlus"
		ElseIf g_currentUserLicenceDetail.ShowLabMate Then
			Me.m_formTitle = "LabMate"
		Else
			Me.m_formTitle = Me.Text
		End If

    End Sub

    Private Sub form_MainRibbon_Activated(sender As Object, e As EventArgs)

        ' Runs each time the form regains focus, so views reflect changes made in other windows.
        refreshCurrentViews()
        WriteLog("SoilMate Activated")
    End Sub

    Private Sub form_MainRibbon_FormClosing(sender As Object, e As Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Application.Exit raises FormClosing on open forms again, including this one, so this
        ' flag keeps the save and upload from running twice.
        If m_bClosing Then Return
        m_bClosing = True

        ' Settings are saved and POs uploaded before Exit starts closing the other windows.
        Call Me.saveRibbonParameters()
        Call Me.uploadPOs()

        System.Windows.Forms.Application.Exit()
        ' Exit returns here when a window refused to close, so a later close runs this again.
        m_bClosing = False

    End Sub
End Class
