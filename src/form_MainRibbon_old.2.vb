' Main ribbon form: the constructor sets the icon and picks a window title from the current user's
' licence, and TVListType exposes the tree view list type. Activation refreshes the views, closing
' saves ribbon parameters, and the closed event ends the process. initUI runs the setup steps in a
' fixed order, with m_bInit showing whether setup has finished.
Imports SoilMate.Data
Imports SoilMate.Recommendation

Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Constructors / Delegates"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate

        ' LabMatePlus is checked first, so a licence that allows both gets the LabMatePlus title;
        ' with neither, the designer's Text is kept.
        If g_currentUserLicenceDetail.ShowLabMatePlus() Then
            m_formTitle = "LabMatePlus"
        ElseIf g_currentUserLicenceDetail.ShowLabMate() Then
            m_formTitle = "LabMate"
        Else
            m_formTitle = Me.Text
        End If

    End Sub


#End Region

#Region "Public Properties"

    Public Property TVListType() As Integer
        Get
            Return m_TVListType
        End Get
        Set(ByVal value As Integer)
            m_TVListType = value
        End Set
    End Property

#End Region

#Region "Form Events"


    Private Sub form_MainRibbon_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs each time the form regains focus, so the views are refreshed before the log entry
        ' is written.
        refreshCurrentViews()

        WriteLog("SoilMate Activated")
    End Sub

    Private Sub form_MainRibbon_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        saveRibbonParameters()
    End Sub

    Private Sub form_MainRibbon_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

        ' Ends the whole process with exit code 0.
        Environment.Exit(0)

        Me.Dispose()
        Me.Close()

    End Sub
#End Region

#Region "Private Methods"

    Private Sub initUI()
        ' m_bInit stays False while the steps below run and becomes True only after loadTreeViews
        ' returns.
        m_bInit = False

        showLicence()

        ' Processes pending window messages after showLicence, before the menu is updated.
        Application.DoEvents()

        Me.updateMenu()

        AddMergeItems()

        ' Layout is suspended while the tree filter and tree views are filled, so
        ' ResumeLayout(True) lays the controls out once.
        Me.SuspendLayout()
        populateTreeFilter()

        loadTreeViews()
        Me.ResumeLayout(True)

        m_bInit = True
    End Sub

#End Region

#Region "Private Variables"
    ''' <summary>
    ''' The list type starts at 1 until TVListType is set.
    ''' </summary>
    Private m_TVListType As Integer = 1

    Private m_treeDropElementStyle As DevComponents.DotNetBar.ElementStyle = New DevComponents.DotNetBar.ElementStyle

    Private m_explorerFilter As ExplorerFilter = New ExplorerFilter
    Private m_explorerIconCollection As Dictionary(Of String, Data.ExplorerIcon) = New Dictionary(Of String, ExplorerIcon)

    Private m_sortColumn As String = ""
    Private m_sortSequence As form_MainRibbon_old.SortSequences = SortSequences.ASC
    Private m_rowFilter As String = ""

    Private m_rtbConvert As New RichTextBox                 '   Rich text box to convert from .rtf to utf-8
    Private m_dataUtil As DataUtil = New DataUtil()

    Private m_bInit As Boolean = False

    Private m_enterpriseAnalyteCollection As EnterpriseAnalyteCollection = New EnterpriseAnalyteCollection

    Private m_nApplicationOpenFormsCount As Integer = 0

    Private m_rbtLastSelected As C1.Win.C1Ribbon.RibbonTab = Me.rbtHome

    Private m_rbbReportsDealerBitmapNone As New C1.Win.C1Ribbon.RibbonButton

#End Region

End Class
