Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports System.Xml
Imports System.IO

Public Class frmTradingName


#Region " Sub Classes/Collections "
    ' sort sequence descending or ascending
    Public Enum SortSequences
        ''' <summary>
        ''' The names are used as sort keywords in DataView.Sort.
        ''' </summary>
        ASC = 0
        DESC = 1
    End Enum

    ' treelist type
    Public Enum ENUM_TreeListType
        Organisation = 1
        Management = 2
    End Enum

    ' used to save the menu item details, ie id and text
    Private Class TreeItem
        ''' <summary>
        ''' ID, Text and Index come from one distinct row. Exists is set during reconciliation, and
        ''' a new item is made on every query, so the flag never carries over.
        ''' </summary>
        Public ID As Long
        Public Text As String
        Public Index As Integer
        Public Exists As Boolean = False

        Public Sub New(ByVal ID As Long, ByVal Text As String, ByVal Index As Integer)
            Me.ID = ID
            Me.Text = Text
            Me.Index = Index
        End Sub
    End Class

    Private Enum MenuSources
        Tree
        List
    End Enum

#End Region

#Region " Member Variables "
    Private m_rightClickTreeNode As Node = Nothing
    Private m_sortColumn As String = ""    ' current sort column
    Private m_sortSequence As SortSequences = SortSequences.ASC    ' current sort sequence (desc/asc)
    Private m_rowFilter As String = ""      ' current filter
    Private m_explorerIconCollection As New Dictionary(Of String, Data.ExplorerIcon)
    Private mTreeListType As Integer = ENUM_TreeListType.Organisation
    Private m_dataUtil As New Data.DataUtil

    Private WithEvents tree_explorer As AdvTree

    Private m_treeViews As List(Of AdvTree)

    Private m_bmpSplash As Bitmap

    Private m_currentListNode As Node = Nothing
    Private m_formTitle As String
    Private m_explorerFilter As New Data.ExplorerFilter
    Private m_treeFilterCollection As List(Of Data.TreeFilter)
#End Region

#Region "Properties"

    Public Property TreeListType() As Integer
        Get
            Return mTreeListType
        End Get
        Set(ByVal value As Integer)
            mTreeListType = value
        End Set
    End Property
#End Region

#Region " Form Methods "

    Private Sub frmTradingName_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        refreshCurrentViews()
    End Sub


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmTradingName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        Me.refreshCurrentViews()
    End Sub

    Private Sub frmTradingName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Icons must be loaded before initUI, because the panels look them up while they are
        ' built.
        populateIcons()
        list_Explorer.View = View.Details
        list_Explorer.FullRowSelect = True
        list_Explorer.HideSelection = False
        Application.DoEvents()
        initUI()
    End Sub

    Private Sub populateIcons()
        Dim assemblyResource As System.Reflection.Assembly
        assemblyResource = Reflection.Assembly.GetExecutingAssembly
        Dim explorerIcon As Data.ExplorerIcon

        ' specify the icon for folders
        explorerIcon = New Data.ExplorerIcon
        explorerIcon.Icon = My.Resources.ClosedFolder.ToBitmap
        explorerIcon.SelectedIcon = My.Resources.OpenFolder.ToBitmap
        m_explorerIconCollection.Add(GetType(Data.Folder).Name, explorerIcon)

        populateIcon(GetType(Data.Organisation))
        populateIcon(GetType(Data.Farm))
        populateIcon(GetType(Data.Paddock))
        populateIcon(GetType(Data.SeasonYear), "GrowingSeason")
        populateIcon(GetType(Data.ManagementZone))
        populateIcon(GetType(Data.PaddockSection))
        populateIcon(GetType(Data.LabTestGroup))
        populateIconAssociate(GetType(Data.LabTestGroup), GetType(Data.LabTest))
        populateIconAssociate(GetType(Data.LabTestGroup), GetType(Data.LabTestAnalyte))
        populateIconAssociate(GetType(Data.LabTestGroup), GetType(Data.RecommendationLabTest))
        populateIcon(GetType(Data.Recommendation))
        populateIconAssociate(GetType(Data.Recommendation), GetType(Data.RecommendationGroup))
        populateIcon(GetType(Data.GrowingSeasonCrop))
        populateIcon(GetType(Data.Contact))
        populateIcon(GetType(Data.EvaluationModelParameter))
        ' populate the default icon for the Explorer object
        populateIcon(GetType(Data.Explorer), "SoilMateExplorer")

    End Sub

    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim assemblyResource As System.Reflection.Assembly
        assemblyResource = Reflection.Assembly.GetExecutingAssembly
        Dim explorerIcon As Data.ExplorerIcon

        Dim sSearchName As String = Name
        If sSearchName = "" Then sSearchName = Type.Name
        explorerIcon = New Data.ExplorerIcon
        ' The icon is read from the embedded resource "SoilMate.<name>.ico". The name defaults to
        ' the type name, and a missing resource fails the form load.
        explorerIcon.Icon = New Icon(assemblyResource.GetManifestResourceStream("SoilMate." & sSearchName & ".ico"), 16, 16).ToBitmap
        explorerIcon.SelectedIcon = explorerIcon.Icon
        ' assumes icon has been added to the project
        m_explorerIconCollection.Add(Type.Name, explorerIcon)
    End Sub

    Private Sub populateTreeFilter()
        Dim atf As Data.TreeFilter
        ' The filter is reset to All, and every list query reads it.
        m_explorerFilter.ExplorerFilterType = Data.ExplorerFilterTypes.All
        m_treeFilterCollection = New List(Of Data.TreeFilter)
        ' populate filters
        atf = New Data.TreeFilter(Data.ExplorerFilterTypes.All, "All")
        m_treeFilterCollection.Add(atf)
        atf = New Data.TreeFilter(Data.ExplorerFilterTypes.WorkRequired, "Work required")
        ' at present the only filter is matched lab test
        m_treeFilterCollection.Add(atf)
    End Sub

    Private Sub initUI()

        Application.DoEvents()

        ' creates the required number of tree views
        Me.SuspendLayout()

        ' populates the window filters
        populateTreeFilter()

        loadTreeViews()

        Me.ResumeLayout(True)

    End Sub

    Private Sub loadTreeViews()
        '------------------------------------------------------------------------
        ' LOAD MANAGEMENT TREE VIEW
        '------------------------------------------------------------------------
        Dim sAdviser As String = m_dataUtil.getRefText("vw_Adviser_List", "AdviserID", g_currentUserAdviserID, "Name")


        '------------------------------------------------------------------------
        ' LOAD MANAGEMENT MENU
        '------------------------------------------------------------------------
        Dim oCV1 As Data.Adviser = New Data.Adviser
        Dim oFolder As Data.Folder = New Data.Folder("", 0)

        ' get explorer (is a folder)
        With oFolder
            .addNode("Growing Seasons", New Data.SeasonYear)
            .addNode("Contacts", New Data.Contact)
            If g_currentUserLicenceDetail.ShowRALTEVIA = True Then .addNode("Evaluation Model Parameters", New Data.EvaluationModelParameter)
            .addNode("Other Products", New Data.OtherBlend)
            .addNode("Current Adviser - " & sAdviser, oCV1.getChildNode(g_currentUserAdviserID))
            .addNode("Advisers", oCV1)
        End With

        '------------------------------------------------------------------------
        ' LOAD LAB TEST FOLDER - showing all labtests
        '------------------------------------------------------------------------
        Dim oLabFolder As Data.Folder

        oLabFolder = New Data.Folder("", 0)

        With oLabFolder
            .addNode("Sample Logging", New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Prelogged))
            .addNode("Unmatched Lab Tests", New Data.LabTest(Data.LabTest.ResultSources.SoilMate))
            .addNode("Lab Tests Matched", New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Matched))
            .addNode("Lab Tests - All", New Data.LabTestGroup)
        End With

        '------------------------------------------------------------------------
        ' ADD NAVIGATION PANELS
        '------------------------------------------------------------------------

        navigation_Tree.Items.Clear()

        m_treeViews = New List(Of AdvTree)

        ' reset Explorer so it can be reloaded from the registry
        tree_explorer = Nothing

        ' At least one panel must be added, because the first button is checked below.
        ' TreeListType must be 1 or 2 and must be set before Load.
        Select Case mTreeListType
            Case ENUM_TreeListType.Organisation
                AddNavigationPanel("Trading Names", New Data.Organisation)

                If g_currentUserLicenceDetail.ShowRALTEVIA = True Then


                    ' Lab Tests Button
                    AddNavigationPanel("Lab Tests - All", New Data.LabTestGroup)
                    ' Recommendation Button
                    AddNavigationPanel("Recommendations", New Data.Recommendation)
                End If

            Case ENUM_TreeListType.Management
                AddNavigationPanel("Management", oFolder, g_iconManagementFolder.ToBitmap, False)

        End Select

        navigation_Tree.RecalcLayout()

        ' get xml of tree
        Dim bShowDefaultPanels As Boolean = True
        Try
            Dim sFilePath As String
            Dim xdoc As XmlDocument
            Dim xnodeCollection As XmlNodeList
            sFilePath = System.IO.Path.Combine(Application.StartupPath, "navigation_tree.xml")
            xdoc = New XmlDocument
            xdoc.Load(sFilePath)
            xnodeCollection = xdoc.GetElementsByTagName("navigationbar")
            ' The saved layout is applied only when its panel count matches the panels just built.
            ' The count depends on TreeListType and the licence flag. A missing file, a missing
            ' element or any load error is ignored, and the defaults are used.
            If xnodeCollection(0).ChildNodes.Count = navigation_Tree.Items.Count Then
                bShowDefaultPanels = False
                navigation_Tree.LoadLayout(sFilePath)

                ' since we found the saved layout, we need to make sure to set all the panels/buttons to visible=true
                For Each b As ButtonItem In navigation_Tree.Items
                    b.Visible = True
                Next

            End If
        Catch ex As Exception
            ' we have been unable to load the previous settings of the treeview
        End Try

        If bShowDefaultPanels = True Then
            ' navigation bar
            For Each b As ButtonItem In navigation_Tree.Items
                navigation_Tree.NavigationBar.ShowMoreButtons()
            Next

            navigation_Tree.RecalcLayout()
        End If

        CType(navigation_Tree.Items(0), ButtonItem).Checked = True

        Application.DoEvents()
        ' The first tree added becomes the active one.
        tree_explorer = Me.m_treeViews.Item(0)
        initTree()
    End Sub

    Public Sub refreshCurrentViews()
        Cursor.Current = Cursors.WaitCursor

        Try
            ' The list context menu stays detached during the refresh. updateListViewPage
            ' reattaches it.
            contextMenu_Bar.SetContextMenuEx(Me.list_Explorer, Nothing)

            refreshTreeExpandedNodes()

            ' Does nothing until a tree exists and has a selected node.
            If Not (tree_explorer Is Nothing OrElse tree_explorer.SelectedNode Is Nothing) Then
                ' get cached data for selected node
                populateTreeNode(tree_explorer.SelectedNode)

                ' update the list view - only if it is a different list view
                If m_currentListNode Is Nothing OrElse Not tree_explorer.SelectedNode Is m_currentListNode Then
                    m_currentListNode = tree_explorer.SelectedNode
                    loadListView()
                End If

                ' update list view
                refreshListView(False)

                ' ensure selected node is visible
                tree_explorer.SelectedNode.EnsureVisible()
            End If
        Catch ex As Exception
            MsgBox("Error refreshCurrentViews " & ex.Message)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub populateIconAssociate(ByVal fromType As Type, ByVal toType As Type)
        ' The associated type shares the same icon object as fromType, so fromType must be
        ' registered first. Any duplicate type name throws on Add.
        m_explorerIconCollection.Add(toType.Name, m_explorerIconCollection(fromType.Name))
    End Sub

    Private Function GetExplorerIcon(ByVal explorer As Data.Explorer) As Data.ExplorerIcon
        ' check if we have the node type in our collection
        If m_explorerIconCollection.ContainsKey(explorer.GetType.Name) Then
            ' Types with no icon of their own fall back to the Explorer icon. Nothing is returned
            ' only if that entry is missing, which populateIcons prevents by registering it.
            Return m_explorerIconCollection(explorer.GetType.Name)
        ElseIf m_explorerIconCollection.ContainsKey(GetType(Data.Explorer).Name) Then
            ' return root icon if it exists
            Return m_explorerIconCollection(GetType(Data.Explorer).Name)
        Else
            Return Nothing
        End If
    End Function

    Private Sub button_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim b As ButtonItem
        b = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)

        ' fix for bug in VS .net
        ' hides buttons because vs legacy code hides buttons as they hold off screen.
        If Not b.Visible Then
            b.Visible = True
        End If

    End Sub

    Private Sub AddNavigationPanel(ByVal Name As String, ByVal Explorer As Data.Explorer, Optional ByVal CustomIcon As Bitmap = Nothing, Optional ByVal CreateRootFolder As Boolean = True)
        ' creates a navigation panel containing a tree view and a filter combo box
        Dim navigationPanel As New NavigationPanePanel
        Dim btn As New ButtonItem
        Dim treeView As New AdvTree
        Dim cbo As New ComboBox
        Dim explorerIcon As Data.ExplorerIcon = GetExplorerIcon(Explorer)

        With navigationPanel
            .Controls.Add(treeView)
            .Controls.Add(cbo)
            ' The tree must stay at child index 0. navigation_Tree_ItemClick reads the active tree
            ' as SelectedPanel.Controls(0), so adding another control in front of it would break
            ' panel switching.
            .Controls.SetChildIndex(treeView, 0)

            .Dock = DockStyle.Fill
            .DockPadding.Left = 1
            .DockPadding.Right = 1
            .DockPadding.Top = 1
            .Name = "NavigationPanePanel_" & Name
            .ParentItem = btn
            .Style.Alignment = StringAlignment.Center
            .Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
            .Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
            .Style.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
            .Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
            .Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
            .Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
            .Style.GradientAngle = 90
            .StyleMouseDown.Alignment = StringAlignment.Center
            .StyleMouseOver.Alignment = StringAlignment.Center
        End With

        ' Initialize A ButtonItem
        With btn
            .ButtonStyle = eButtonStyle.ImageAndText
            .Checked = True
            Dim tIcon As Bitmap
            If CustomIcon Is Nothing Then
                tIcon = explorerIcon.Icon
            Else
                tIcon = CustomIcon
            End If
            ' Every icon is redrawn onto a 16 x 16 bitmap, so custom images of any size fit the
            ' button.
            Dim objBitmap As New Bitmap(16, 16)
            Dim objGraphics As System.Drawing.Graphics
            objGraphics = System.Drawing.Graphics.FromImage(objBitmap)
            objGraphics.DrawImage(tIcon, 0, 0, 16, 16)
            objGraphics.Dispose()
            .Image = objBitmap
            .Name = "ButtonItem_" & Name
            ' All panel buttons share one option group, so checking one unchecks the others.
            .OptionGroup = "navBar"
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
            .Text = Name
            .Tooltip = Name
            AddHandler .VisibleChanged, AddressOf Me.button_VisibleChanged
        End With

        ' set up explorer node for root
        Dim oExplorerFolder As Data.Folder
        If CreateRootFolder Then
            oExplorerFolder = New Data.Folder("", 0)
            oExplorerFolder.addNode(Name, Explorer)
        Else
            ' folder was passed through
            oExplorerFolder = Explorer
        End If
        Dim ExplorerNode As New Data.ExplorerNode
        With ExplorerNode
            .NodeID = 0
            .NodeObject = oExplorerFolder
            ' The tree's tag is a root node with ID 0. Only an auto-created root is expanded by
            ' initTree.
            .Expand = CreateRootFolder
            .TreeInit = False
        End With

        ' drag drop style
        Dim treeDropElementStyle As New DevComponents.DotNetBar.ElementStyle
        treeDropElementStyle.Name = "ElementStyle"
        treeDropElementStyle.TextColor = SystemColors.ControlText
        '------------------------------------------------------------------------
        ' OUTLOOK BAR
        ' to save memory when the tree is reordered, dynamic drop element style is created,
        ' then the resources are cleared with the BackColor method.
        ' this forces the resources to be cleared
        ' timing might need to be altered.
        '------------------------------------------------------------------------
        m_treeDropElementStyle.BackColor = Color.White
        m_treeDropElementStyle.BackColor2 = Color.FromArgb(228, 228, 240)
        m_treeDropElementStyle.BackColorGradientAngle = 90
        m_treeDropElementStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderColor = Color.DarkGray
        m_treeDropElementStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.CornerDiameter = 4
        m_treeDropElementStyle.Name = "TreeDropElementStyle"
        m_treeDropElementStyle.TextColor = Color.Black

        ' add attributes to tree view
        With treeView
            .BackColor = System.Drawing.SystemColors.Window
            .BackgroundStyle.Class = "TreeBorderKey"
            .Dock = System.Windows.Forms.DockStyle.Fill
            .DragDropEnabled = True
            .ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
            .ExpandWidth = 14
            .HotTracking = True
            .LicenseKey = "YOUR-ADVTREE-LICENSE-KEY"
            .Location = New System.Drawing.Point(0, 0)
            .Name = "TreeView_" & Name
            .NodeStyle = treeDropElementStyle
            .PathSeparator = ">>"
            .Size = New System.Drawing.Size(405, 346)
            .Styles.Add(treeDropElementStyle)
            .SuspendPaint = False
            .TabIndex = 22
            .Text = ""
            .TabIndex = 1
            .Dock = DockStyle.Fill
            .Tag = ExplorerNode
        End With
        ' Every tree shares the one tree context menu. populateContextMenu works out the target
        ' from the node that was right-clicked.
        contextMenu_Bar.SetContextMenuEx(treeView, Me.contextMenu_TreeAction)
        m_treeViews.Add(treeView)

        ' add panel to tree
        navigation_Tree.Items.Add(btn)
        Me.navigation_Tree.Controls.Add(navigationPanel)
    End Sub

    Private Sub refreshDataTable(ByVal parentNode As Node)
        ' no data stored in tree, no need to load
        If parentNode Is Nothing Then Exit Sub

        refreshDataTable(CType(parentNode.Tag, Data.ExplorerNode))
    End Sub

    Private Sub refreshDataTable(ByVal ExplorerNode As Data.ExplorerNode)
        ' no data stored in tree, no need to load
        If ExplorerNode Is Nothing Then
            Exit Sub
        End If

        ' node is not expanded, refresh data for this node only
        If Not ExplorerNode.NodeObject Is Nothing Then
            ' The query runs again on every call with the current filter. A Nothing table marks a
            ' failed query, and callers stop on it.
            ExplorerNode.dt = ExplorerNode.NodeObject.getListRows(m_explorerFilter)
            If ExplorerNode.dt Is Nothing Then
                MsgBox("Unable to display tree node for object " & ExplorerNode.NodeObject.GetType.ToString & vbNewLine & "Error: " & ExplorerNode.NodeObject.LastError)
            End If
        End If
    End Sub

    Private Function getTreeNodes(ByVal ExplorerNode As Data.ExplorerNode, ByRef TreeItemCollection As List(Of TreeItem), _
                                    ByRef TreeItemIDCollection As Dictionary(Of Integer, TreeItem)) As Boolean

        TreeItemCollection = New List(Of TreeItem)
        TreeItemIDCollection = New Dictionary(Of Integer, TreeItem)
        refreshDataTable(ExplorerNode)

        ' has an error occured
        If ExplorerNode.dt Is Nothing Then
            ' yes.
            Return False
        Else
            ' no populate tree
            Dim defaultIndex As Integer = 0
            For Each dr As DataRow In ExplorerNode.dt.Rows
                ' Duplicate IDs keep the first row only. Each ID must fit in Integer because the
                ' dictionary key is Integer, and a larger value throws OverflowException.
                Dim nodeID As Long = dr(ExplorerNode.NodeObject.getColumnID)
                If Not TreeItemIDCollection.ContainsKey(nodeID) Then
                    Dim Text As String
                    Try
                        ' Appending "" turns a DBNull name into an empty string. A missing column
                        ' falls through to an error label instead of stopping the load.
                        Text = dr(ExplorerNode.NodeObject.getColumnName) & ""
                    Catch ex As Exception
                        Text = "Error: " & ExplorerNode.NodeObject.getColumnName & "(" & ExplorerNode.NodeObject.GetType.ToString & ")"
                    End Try
                    Dim TreeItem As New TreeItem(nodeID, Text, defaultIndex)
                    TreeItemCollection.Add(TreeItem)
                    TreeItemIDCollection.Add(nodeID, TreeItem)
                    ' Index counts distinct rows only, so it is the position the node should have
                    ' among its siblings.
                    defaultIndex += 1
                End If
            Next
            Return True
        End If

    End Function

    Private Function populateTreeNodeNewNode(ByVal NodeID As Long, ByVal NodeText As String, ByVal explorer As Data.Explorer) As Node
        Dim ExplorerNode As Data.ExplorerNode
        Dim explorerIcon As Data.ExplorerIcon
        ' create explorer node object
        ExplorerNode = New Data.ExplorerNode
        With ExplorerNode
            .NodeID = NodeID
            ' Each node holds the child object for its ID, which is queried when the node is
            ' expanded.
            .NodeObject = explorer.getChildNode(NodeID)
        End With
        Dim node As Node
        node = New Node
        node.Text = NodeText
        node.Tag = ExplorerNode
        ' The expand arrow shows before any children are loaded. They are filled on BeforeExpand.
        node.ExpandVisibility = eNodeExpandVisibility.Visible

        ' set node image
        explorerIcon = GetExplorerIcon(explorer)
        node.Image = explorerIcon.Icon

        If Not explorerIcon.SelectedIcon Is Nothing Then
            node.ImageExpanded = explorerIcon.SelectedIcon
        End If
        Return node
    End Function

    Private Sub initTree()
        ' fill tree
        Dim ExplorerNode As Data.ExplorerNode
        Dim TreeItemCollection As List(Of TreeItem)
        Dim TreeItemIDCollection As Dictionary(Of Integer, TreeItem)

        ExplorerNode = CType(tree_explorer.Tag, Data.ExplorerNode)

        ' The top level is built once per tree. Later visits only make sure some node is selected,
        ' where the tree has one.
        If Not ExplorerNode.TreeInit Then
            TreeItemCollection = Nothing
            TreeItemIDCollection = Nothing
            If getTreeNodes(ExplorerNode, TreeItemCollection, TreeItemIDCollection) Then
                For Each TreeItem As TreeItem In TreeItemCollection
                    tree_explorer.Nodes.Add(populateTreeNodeNewNode(TreeItem.ID, TreeItem.Text, ExplorerNode.NodeObject))
                Next
                If Me.tree_explorer.Nodes.Count > 0 Then
                    tree_explorer.SelectedNode = tree_explorer.Nodes(0)
                    ' Only the auto-created root folder is expanded. A passed-in folder stays
                    ' collapsed.
                    If ExplorerNode.Expand Then tree_explorer.SelectedNode.Expand()
                End If
                ExplorerNode.TreeInit = True
            End If
        Else
            If tree_explorer.SelectedNode Is Nothing AndAlso tree_explorer.Nodes.Count > 0 Then
                tree_explorer.SelectedNode = tree_explorer.Nodes(0)
            End If
        End If

        Application.DoEvents()
    End Sub

    Private Sub refreshTreeExpandedNodes()
        ' fill tree
        If tree_explorer Is Nothing Then Exit Sub
        refreshTreeExpandedNodes(Me.tree_explorer.Nodes)
    End Sub
    ''' <summary>
    ''' Only expanded nodes are re-queried and walked. Collapsed nodes keep their old children,
    ''' except that the selected node's rows are reloaded for the list.
    ''' </summary>
    Private Sub refreshTreeExpandedNodes(ByVal NodeCollection As NodeCollection)
        ' fill tree
        If NodeCollection Is Nothing Then Exit Sub
        For Each cn As Node In NodeCollection
            If cn.Expanded Then
                populateTreeNode(cn)
                refreshTreeExpandedNodes(cn.Nodes)
            Else
                If cn Is tree_explorer.SelectedNode Then
                    refreshDataTable(cn)
                End If
            End If
        Next
    End Sub

    Private Sub populateTreeNode(ByVal parentNode As Node)
        If parentNode.Tag Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        tree_explorer.SuspendLayout()

        refreshDataTable(parentNode)
        populateTreeNodes(parentNode)

        tree_explorer.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub populateTreeNodes(ByVal parentNode As Node)
        Dim ExplorerNode As Data.ExplorerNode = parentNode.Tag
        If ExplorerNode Is Nothing Then
            Exit Sub
        End If

        Dim nodeCollection2 As NodeCollection
        nodeCollection2 = parentNode.Nodes

        Dim TreeItemCollection As List(Of TreeItem) = Nothing
        Dim TreeItemIDCollection As Dictionary(Of Integer, TreeItem) = Nothing
        If Not getTreeNodes(ExplorerNode, TreeItemCollection, TreeItemIDCollection) Then

            Exit Sub
        End If

        ' check to see if nodes exist in tree, and remove them if they no longer exist in the list
        Dim TreeItem As TreeItem
        Dim childNodeID As Integer
        ' The loop runs backwards so RemoveAt does not shift nodes that have not been checked yet.
        ' Untagged nodes are never removed.
        For i As Integer = nodeCollection2.Count - 1 To 0 Step -1

            Dim childNode As Node = nodeCollection2(i)
            If Not childNode.Tag Is Nothing Then
                Dim oExplorerNode As Data.ExplorerNode = childNode.Tag
                childNodeID = oExplorerNode.NodeID

                If TreeItemIDCollection.ContainsKey(childNodeID) Then
                    ' A folder holds the nodes found when it was built (a paddock's Lab Tests folder
                    ' one node per sample type of its lab tests then), so it is built again here.
                    If TypeOf oExplorerNode.NodeObject Is Data.Folder Then oExplorerNode.NodeObject = ExplorerNode.NodeObject.getChildNode(childNodeID)
                    ' node exists in tree, flag it as existing
                    ' check if description has changed
                    TreeItem = TreeItemIDCollection.Item(childNodeID)
                    TreeItem.Exists = True
                    ' Renaming in place keeps the node's expansion and children.
                    If childNode.Text <> TreeItem.Text Then
                        childNode.Text = TreeItem.Text

                    End If
                Else
                    ' node does not exist in tree, remove node
                    ' it has been deleted/moved
                    childNode.Tag = Nothing
                    nodeCollection2.RemoveAt(i)
                End If
            End If
        Next

        For Each TreeItem In TreeItemCollection
            If Not TreeItem.Exists Then

                ' add new node, insert it if index is defined
                If TreeItem.Index < nodeCollection2.Count Then
                    nodeCollection2.Insert(TreeItem.Index, populateTreeNodeNewNode(TreeItem.ID, TreeItem.Text, ExplorerNode.NodeObject))
                Else
                    nodeCollection2.Add(populateTreeNodeNewNode(TreeItem.ID, TreeItem.Text, ExplorerNode.NodeObject))
                End If
            End If

        Next

    End Sub


#Region "List Manipulation"
    Private Sub loadListView()
        Try
            Application.DoEvents()

            contextMenu_Bar.SetContextMenuEx(Me.list_Explorer, Nothing)
            ' ListView.Clear removes the columns as well as the items, so the columns are rebuilt
            ' from the explorer's definitions.
            list_Explorer.Clear()

            If m_currentListNode Is Nothing Then
                Exit Sub
            End If

            Dim explorerNode As Data.ExplorerNode = m_currentListNode.Tag
            If explorerNode Is Nothing Then Exit Sub

            If explorerNode.NodeObject Is Nothing Then
                ' A node with no object of its own lists through its parent's object.
                explorerNode = m_currentListNode.Parent.Tag
            End If

            If explorerNode Is Nothing Then
                Exit Sub
            End If


            Dim explorerListColumnCollection As Data.ExplorerListColumnCollection

            explorerListColumnCollection = explorerNode.NodeObject.getListRowsColumns
            If explorerListColumnCollection Is Nothing Then
                MsgBox("Explorer columns not defined for object " & explorerNode.NodeObject.GetType.ToString)
                Exit Sub
            End If

            ' no column is sorted
            m_sortColumn = ""
            m_sortSequence = SortSequences.ASC

            ' items are not filtered
            m_rowFilter = ""

            'loop and add columns
            For Each explorerListColumn As Data.ExplorerListColumn In explorerListColumnCollection
                list_Explorer.Columns.Add(explorerListColumn.Caption, explorerListColumn.Width, explorerListColumn.Alignment)
            Next

        Finally

        End Try
    End Sub

    ' updates the list item at the row, or creates it if it is not found
    Private Sub updateListItem(ByVal explorerNode As Data.ExplorerNode, ByVal row As Integer, _
                                ByVal dr As DataRow, ByVal explorerListColumnCollection As Data.ExplorerListColumnCollection)

        Dim lvi As ListViewItem = Nothing
        Dim tempExplorerNode As Data.ExplorerNode = Nothing
        Dim explorerListColumn As Data.ExplorerListColumn
        Dim bAddItem As Boolean = False
        ' The list matches rows by the explorer's NodeKeyName column, while the tree uses
        ' getColumnID.
        Dim nodeID As Long = dr(explorerNode.NodeObject.NodeKeyName)
        Dim tempRow As Integer

        ' find if list item is in position
        If row < list_Explorer.Items.Count Then
            ' The reconciliation scans forward from the row index for an item with the same
            ' NodeID.
            For tempRow = row To list_Explorer.Items.Count - 1
                ' if item exists, skip to that item, delete prior items
                lvi = list_Explorer.Items.Item(tempRow)
                tempExplorerNode = lvi.Tag
                If tempExplorerNode.NodeID = nodeID Then
                    Exit For
                End If
                tempExplorerNode = Nothing
            Next

            ' no item exists, add it
            If tempExplorerNode Is Nothing Then
                bAddItem = True
            Else
                ' item does exist, remove items before it
                For i As Integer = tempRow To row + 1 Step -1
                    ' The items in front of the match are removed one at a time at the same index.
                    ' For example, if row is 2 and the match is at 5, three removals bring the
                    ' match to index 2.
                    list_Explorer.Items.RemoveAt(row)
                Next

                ' update item in list
                Dim itemText As String
                Dim lvsi As ListViewItem.ListViewSubItem
                For Each explorerListColumn In explorerListColumnCollection
                    Try
                        itemText = dr(explorerListColumn.Column) & ""
                        ' convert an RTF column into text.
                        If explorerListColumn.FilterColumnType = Data.FilterColumnTypes.RTF Then
                            ' The hidden RichTextBox turns RTF into plain text. Text that does not
                            ' parse as RTF shows "#Error" in that cell.
                            m_rtbConvert.Rtf = itemText
                            itemText = m_rtbConvert.Text
                        End If
                    Catch
                        itemText = "#Error"

                    End Try
                    ' Subitem positions follow the column order. Subitem 0 is the item text for
                    ' the first column.
                    lvsi = lvi.SubItems(explorerListColumnCollection.IndexOf(explorerListColumn))
                    If lvsi.Text <> itemText Then
                        lvsi.Text = itemText
                    End If
                Next

                Exit Sub
            End If
        End If

        ' create explorer node object
        tempExplorerNode = New Data.ExplorerNode
        With tempExplorerNode
            .NodeID = nodeID
            ' List items carry the listing explorer's object together with the row ID, not a child
            ' object as tree nodes do. Menus and edits use that object with the ID.
            .NodeObject = explorerNode.NodeObject
        End With
        Dim cText As String
        For Each explorerListColumn In explorerListColumnCollection

            If explorerListColumnCollection.IndexOf(explorerListColumn) = 0 Then
                ' name
                If bAddItem Then
                    ' When no match was found further down, the row is inserted at its position.
                    ' Otherwise it is appended.
                    lvi = list_Explorer.Items.Insert(row, dr(explorerListColumn.Column) & "")
                Else
                    lvi = list_Explorer.Items.Add(dr(explorerListColumn.Column) & "")
                End If
                lvi.Tag = tempExplorerNode
            Else
                ' get text
                Try
                    cText = dr(explorerListColumn.Column) & ""

                    ' convert an RTF column into text.
                    If explorerListColumn.FilterColumnType = Data.FilterColumnTypes.RTF Then
                        m_rtbConvert.Rtf = cText
                        cText = m_rtbConvert.Text
                    End If

                Catch
                    cText = "#Error"

                End Try
                lvi.SubItems.Add(cText)
            End If
        Next

    End Sub

    Private Sub updateListViewPage(ByVal bUpdatePage As Boolean)
        Dim dv As DataView
        Dim row As Integer
        Dim rowTo As Integer
        Dim dr As DataRow

        Try
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            contextMenu_Bar.SetContextMenuEx(Me.list_Explorer, Nothing)

            ' check if current list node is nothing
            If m_currentListNode Is Nothing OrElse m_currentListNode.Tag Is Nothing Then Exit Sub
            Dim explorerNode As Data.ExplorerNode = m_currentListNode.Tag
            ' no object exists, grab the parent explorernode
            If explorerNode.NodeObject Is Nothing Then explorerNode = m_currentListNode.Parent.Tag
            If explorerNode Is Nothing OrElse explorerNode.dt Is Nothing Then Exit Sub

            ' explorer node exists, add data to list
            Dim explorerListColumnCollection As Data.ExplorerListColumnCollection

            ' get list column definitions
            explorerListColumnCollection = explorerNode.NodeObject.getListRowsColumns

            dv = New DataView(explorerNode.dt)
            ' set sort
            If m_sortColumn = "" Then
                dv.Sort = ""
            Else
                ' DataView.Sort parses the enum name, so the SortSequences members must stay named
                ' ASC and DESC. For example, "Name DESC".
                dv.Sort = m_sortColumn & " " & m_sortSequence.ToString
            End If

            ' set filter
            dv.RowFilter = m_rowFilter

            ' set filter - work required
            If m_explorerFilter.ExplorerFilterType = Data.ExplorerFilterTypes.WorkRequired Then
                ' matched labtests now only 
                If explorerNode.NodeObject.NodeName = "Matched Lab Test" Then
                    ' For the "Matched Lab Test" list under the Work required filter, this
                    ' replaces any text filter, so only rows with no recommendation count are
                    ' shown.
                    dv.RowFilter = "RecommendationCount IS NULL"
                End If
            End If

            list_Explorer.BeginUpdate()
            Try

            ' loop and add rows
            rowTo = dv.Count - 1
            If m_oListPage Is Nothing OrElse bUpdatePage = False Then
                ' A new page set of 500 rows is built from the current row count unless the caller
                ' asks to keep the current page. Its From and To values are treated as 1-based by
                ' the loop below.
                m_oListPage = New ListPage(dv.Count, 500)
            End If

            ' The list is emptied before the rows are added, so each row reaches updateListItem
            ' past the end of the list and is appended.
            list_Explorer.Items.Clear()
            For row = m_oListPage.CurrentRecordsFrom - 1 To m_oListPage.CurrentRecordsTo - 1

                dr = dv.Item(row).Row
                updateListItem(explorerNode, row, dr, explorerListColumnCollection)
            Next

            Finally
                list_Explorer.EndUpdate()
            End Try

            ' update description field
            Dim sDescription As String = explorerNode.NodeObject.NodeName & "s - " & dv.Count & " item"
            If dv.Count > 1 Then sDescription = sDescription & "s"
            sDescription = sDescription & " listed"
            If m_oListPage.TotalPage > 1 Then
                sDescription = sDescription & " (page " & m_oListPage.CurrentPage & "/" & m_oListPage.TotalPage & ")"
            End If
        Finally
            Application.DoEvents()
            Application.DoEvents()
            Application.DoEvents()

            Cursor.Current = Cursors.Default
            ' Runs on every exit, including the early ones. The list context menu is detached
            ' while rows load and reattached here.
            contextMenu_Bar.SetContextMenuEx(Me.list_Explorer, Me.contextMenu_ListAction)
        End Try
    End Sub


    Private Sub refreshListView(ByVal bClearList As Boolean)
        '------------------------------------------------------------------------
        ' all list clearing have been worked out, this
        ' procedure doesn't need to clear lists, just try to update them.
        '------------------------------------------------------------------------
        If bClearList Then list_Explorer.Items.Clear()

        updateListViewPage(False)

    End Sub

    Private Sub navigation_Tree_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles navigation_Tree.ItemClick
        contextMenu_Bar.SetContextMenuEx(Me.list_Explorer, Nothing)
        m_currentListNode = Nothing
        ' The panel's first control is the tree, as set by AddNavigationPanel. Clearing the list
        ' node makes refreshCurrentViews rebuild the columns.
        tree_explorer = CType(navigation_Tree.SelectedPanel.Controls(0), AdvTree)
        initTree()
        refreshCurrentViews()
    End Sub

#End Region

    Private Sub menu_RefreshTree_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing the filter cache makes the next query read fresh rows.
        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub

    Private Sub menu_RefreshList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub

    Private Sub ribbonAction_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim oRibbonBar As ButtonItem
            Dim oPopupMenuItem As Data.PopupMenuItem

            oRibbonBar = CType(sender, ButtonItem)
            If oRibbonBar.Tag Is Nothing Then Exit Sub

            oPopupMenuItem = CType(oRibbonBar.Tag, Data.PopupMenuItem)
            If oPopupMenuItem Is Nothing Then Exit Sub

            Cursor.Current = Cursors.WaitCursor
            oPopupMenuItem.ClickMenuItem()
            Cursor.Current = Cursors.Default

            ' The cache is cleared after the action so any records it changed show up when the
            ' views refresh.
            m_explorerFilter.clearCache()
            refreshCurrentViews()
        Catch ex As Exception
            MsgBox("Error encountered: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
#End Region

    Private m_treeDragNode As Node = Nothing
    Private m_treeDropNode As Node = Nothing
    Private m_treeDropNodeLast As Node = Nothing
    Private m_treeDropNodeHover As Node = Nothing
    Private m_treeNodeHoverTime As DateTime
    Private m_treeNodeDragBox As Rectangle
    Private m_treeDropElementStyle As New DevComponents.DotNetBar.ElementStyle
    Private m_oListPage As ListPage
    Private m_rtbConvert As New System.Windows.Forms.RichTextBox
    Private m_explorer As Data.Explorer = Nothing
    Private m_loaded As Boolean = False

    Private Function NodeHasChildren(ByVal NodeID As Integer) As Boolean
        Dim ExplorerNode As Data.ExplorerNode

        '--------------------------------------------------------
        ' OUTLOOK BAR INTERFACE
        ' NODE ID IS ONLY UNIQUE ACROSS SIBLINGS IN THIS NEW STYLE
        ' MODIFYING CHECK TO ONLY CHECK SIBLING NODES.
        '--------------------------------------------------------
        ' loop through all nodes, check for node ID
        '--------------------------------------------------------
        For Each oNode As Node In tree_explorer.SelectedNode.Nodes
            ' Node IDs are only unique among siblings, so only children of the selected tree node
            ' are searched.
            ExplorerNode = oNode.Tag
            If ExplorerNode.NodeID = NodeID Then
                ' Make Sure Child Nodes Are Populated
                populateTreeNode(oNode)
                ' node found, check if node has children
                Return oNode.Nodes.Count > 0
            End If
        Next
        Return False
    End Function


    Private Sub menu_Explore_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ExplorerNode As Data.ExplorerNode
        ' moves tree node to node explorer is linked to

        ' nothing selected in list, don't bother moving
        If list_Explorer.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ExplorerNode = CType(list_Explorer.SelectedItems(0).Tag, Data.ExplorerNode)

        '---------------------------------------------------------
        ' OUTLOOK BAR INTERFACE
        ' NODE MUST BE EXPANDED IN ORDER TO EXPLORER TO FUNCTION
        '---------------------------------------------------------
        If Not tree_explorer.SelectedNode.Expanded Then
            ' Expanding raises BeforeExpand, which loads the children. Without it, the loop below
            ' could find nothing to select.
            tree_explorer.SelectedNode.Expand()
        End If

        ' loop through selected node
        For Each oNode As Node In tree_explorer.SelectedNode.Nodes
            ' check if tag matches
            Dim explorerNodeCheck As Data.ExplorerNode = oNode.Tag
            If ExplorerNode.NodeID = explorerNodeCheck.NodeID Then
                oNode.EnsureVisible()
                tree_explorer.SelectedNode = oNode
                Exit For
            End If
        Next
    End Sub

    Private Sub populateMenu(ByVal source As MenuSources)

        Try
            Me.SuspendLayout()
            ' Empty bar (popup menu)
            Bar1.Items.Clear()

            ' get selected notes
            Dim iNodeCollection As New List(Of Integer)
            Select Case source
                Case MenuSources.Tree
                    ' if no right click has occured, but selection has occured, get that selectiton
                    If m_rightClickTreeNode Is Nothing Then
                        m_explorer = Nothing
                    ElseIf m_rightClickTreeNode.Parent Is Nothing Or m_explorer Is Nothing Then
                        ' right click has occured, get right click item info.
                        m_explorer = CType(m_rightClickTreeNode.Tag, Data.ExplorerNode).NodeObject
                    Else
                        m_explorer = CType(m_rightClickTreeNode.Parent.Tag, Data.ExplorerNode).NodeObject
                        Dim ExplorerNode As Data.ExplorerNode = m_rightClickTreeNode.Tag
                        ' selected node is not a folder, get selected nodes.
                        If TypeOf m_explorer Is Data.Folder Then
                            m_explorer = ExplorerNode.NodeObject
                        Else
                            iNodeCollection.Add(ExplorerNode.NodeID)
                        End If
                    End If

                Case MenuSources.List
                    ' check if any items are selected?
                    If list_Explorer.SelectedItems.Count < 1 Then
                        ' nothing selected in list, add parent node menu items
                        m_explorer = (CType(tree_explorer.SelectedNode.Tag, Data.ExplorerNode)).NodeObject
                    Else
                        Dim explorerNode As Data.ExplorerNode = list_Explorer.SelectedItems(0).Tag
                        If explorerNode Is Nothing Then Exit Sub
                        m_explorer = explorerNode.NodeObject

                        ' get selected items
                        For Each lvi In list_Explorer.SelectedItems
                            ' Every selected row's ID is passed, but the menu comes from the first
                            ' row's object. All rows in the list share that object.
                            iNodeCollection.Add(lvi.tag.NodeID)
                        Next
                    End If
            End Select


            If m_explorer Is Nothing Then Exit Sub
            ' process explorer menu items
            Dim oButtonItemCollection As New List(Of ButtonItem)
            For Each popupMenuItem As Data.PopupMenuItem In m_explorer.PopupMenuItemCollection
                ' requires selection
                If Not popupMenuItem.RequireSelection Or iNodeCollection.Count > 0 Then
                    ' menu item does not allow multiselect and can't have a previously selected row
                    If popupMenuItem.RequireSelection AndAlso _
                        Not popupMenuItem.HasMultiSelect AndAlso _
                        iNodeCollection.Count > 1 Then
                        Continue For
                    End If
                    Dim oRibbonBar As New ButtonItem("btn" & Replace(popupMenuItem.Text, " ", ""), popupMenuItem.Text)

                    With oRibbonBar
                        ' Set BeginGroup property for groups
                        If popupMenuItem.BeginNewGroup Then
                            .BeginGroup = True
                        End If
                        .Image = popupMenuItem.Icon.ToBitmap
                        .Tooltip = popupMenuItem.Text

                        ' Set button click event to method that performs the Action
                        AddHandler .Click, AddressOf ribbonAction_ItemClick

                        ' Set Tag property to a PopupMenuItem object to hold properties
                        popupMenuItem.NodeIDCollection = iNodeCollection
                        popupMenuItem.ExplorerNode = m_explorer
                        ' The tag holds the explorer's own PopupMenuItem, not a copy made here.
                        ' Its NodeIDCollection and ExplorerNode are overwritten by each menu
                        ' build, so a click acts on the IDs from the most recent build of either
                        ' the toolbar or the context menu.
                        .Tag = popupMenuItem

                        ' Set ButtonStyle property for the style of button
                        .ButtonStyle = eButtonStyle.ImageAndText

                        ' Make it visible
                        .Visible = True
                    End With

                    oButtonItemCollection.Add(oRibbonBar)
                End If
            Next
            ' When the first two items both start with "Add ", the first is dropped, leaving a
            ' single add action at the top.
            If oButtonItemCollection.Count >= 2 AndAlso oButtonItemCollection(0).Text.StartsWith("Add ") AndAlso oButtonItemCollection(1).Text.StartsWith("Add ") Then oButtonItemCollection.RemoveAt(0)

            ' Add separator
            Dim baseBar As ButtonItem


            Select Case source
                Case MenuSources.Tree
                    baseBar = New ButtonItem
                    baseBar.BeginGroup = True
                    With baseBar
                        .Image = g_iconRefresh.ToBitmap
                        .Text = "Refresh"

                        ' Set ButtonStyle property for the style of button
                        .ButtonStyle = eButtonStyle.ImageAndText
                        .Tooltip = "Refresh"

                        ' Set button click event to method that performs the Action
                        AddHandler .Click, AddressOf menu_RefreshTree_Click
                    End With
                    ' Add menu item to collection
                    oButtonItemCollection.Add(baseBar)

                Case MenuSources.List
                    baseBar = New ButtonItem
                    baseBar.BeginGroup = True
                    With baseBar
                        .Image = g_iconRefresh.ToBitmap
                        .Text = "Refresh"

                        ' Set ButtonStyle property for the style of button
                        .ButtonStyle = eButtonStyle.ImageAndText
                        .Tooltip = "Refresh"

                        ' Set button click event to method that performs the Action
                        AddHandler .Click, AddressOf menu_RefreshList_Click
                    End With
                    ' Add menu item to collection
                    oButtonItemCollection.Add(baseBar)
            End Select

            ' close
            Dim itemClose As New ButtonItem("btnCloseFrm", "Close")
            itemClose.Image = My.Resources.cancel_icon
            itemClose.ButtonStyle = eButtonStyle.ImageAndText
            AddHandler itemClose.Click, AddressOf closeForm
            oButtonItemCollection.Add(itemClose)
            ' Clear ribbon bar
            Bar1.Items.Clear()

            ' Add collection of menu items to ribbon bar
            For Each button As ButtonItem In oButtonItemCollection
                ' The designer's toolbar buttons are replaced here by the actions of the selected
                ' explorer, plus Refresh and Close.
                Bar1.Items.Add(button)
            Next

            ' Render bar
            Bar1.Refresh()
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ' occurs when the user clicks on a tree item
    Private Sub tree_explorer_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles tree_explorer.AfterNodeSelect
        ' set the current control for the menu shortcuts.
        ' populate menu display
        m_rightClickTreeNode = e.Node
        populateMenu(MenuSources.Tree)

        ' check if current list node is nothing
        If m_currentListNode Is Nothing OrElse Not tree_explorer.SelectedNode Is m_currentListNode Then
            m_currentListNode = tree_explorer.SelectedNode
            loadListView()
        End If

        ' stores new node info
        refreshDataTable(m_currentListNode)

        refreshListView(True)
    End Sub

    Private Sub tree_explorer_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_explorer.BeforeExpand
        ' compare items in cache.
        populateTreeNode(e.Node)
    End Sub

    Private Sub tree_explorer_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragDrop
        If m_treeDropNode Is Nothing Then
            Exit Sub
        End If
        ' get dragdrop object
        Dim ExplorerType As Data.Explorer
        ' The type is taken from the drop node's parent, so it describes the kind of record
        ' dropped on (a farm row under a farms list), not the node itself. NewParentID is that
        ' record's own ID.
        ExplorerType = CType(m_treeDropNode.Parent.Tag, Data.ExplorerNode).NodeObject
        Dim NewParentID As Long
        NewParentID = (CType(m_treeDropNode.Tag, Data.ExplorerNode)).NodeID
        Dim ExplorerTypeSource As Data.Explorer
        ExplorerTypeSource = CType(m_treeDragNode.Parent.Tag, Data.ExplorerNode).NodeObject

        Dim ItemID As Long
        ItemID = (CType(m_treeDragNode.Tag, Data.ExplorerNode)).NodeID

        ' reset nodes backcolor
        If Not m_treeDropNodeLast Is Nothing Then
            m_treeDropNodeLast.FullRowBackground = False
            m_treeDropNodeLast.Style = tree_explorer.NodeStyle
        End If
        '---------------------------------------------------------------
        ' Combine FARM to FARM
        '---------------------------------------------------------------
        If TypeOf ExplorerType Is Data.Farm Then
            ' move paddock to farm
            If TypeOf ExplorerTypeSource Is Data.Paddock Then
                Dim oPaddock As New Data.Paddock
                ' The paddock is loaded for edit first so movePaddock acts on its stored detail. A
                ' failed move is reported with the object's LastError, and the tree is left as is.
                oPaddock.loadDetail(Data.EditModes.Edit, ItemID)
                If Not oPaddock.movePaddock(NewParentID) Then
                    MessageBox.Show("Unable to move the selected Paddock to the desired Farm." & vbNewLine & oPaddock.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                ' check if source is a farm
            ElseIf TypeOf ExplorerTypeSource Is Data.Farm Then
                Dim oFarm1 As New Data.Farm
                oFarm1.loadDetail(Data.EditModes.Edit, ItemID)
                If MessageBox.Show("Continuing with this action will cause you to lose any Growing Season Comments Associated with " & oFarm1.FarmName & vbNewLine & _
                    "Do you wish to continue?", "Farm Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                ' The farm being dragged is merged into the target farm. The user is asked first
                ' because growing season comments on the dragged farm are lost.
                If Not oFarm1.combineFarm(NewParentID) Then
                    MessageBox.Show("Unable to Combine the selected Farms." & vbNewLine & oFarm1.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            '---------------------------------------------------------------
            ' Combine PADDOCK to PADDOCK
            '---------------------------------------------------------------
        ElseIf TypeOf ExplorerType Is Data.Paddock Then
            ' merge paddock to paddock
            If TypeOf ExplorerTypeSource Is Data.Paddock Then
                Dim oPaddock As New Data.Paddock
                oPaddock.loadDetail(Data.EditModes.Edit, ItemID)
                ' The dragged paddock is merged into the target paddock. Answering No leaves both
                ' untouched.
                If MessageBox.Show("Continuing with this action will cause you to lose any Notes Associated with " & oPaddock.PaddockName & vbNewLine & _
                                            "Do you wish to continue?", "Paddock Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                If Not oPaddock.combinePaddock(NewParentID) Then
                    MessageBox.Show("Unable to Combine the selected Paddocks." & vbNewLine & oPaddock.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                ' lab test group to paddock
            ElseIf TypeOf ExplorerTypeSource Is Data.LabTestGroup Then
                Dim pLabTestGroup As New Data.LabTest(Data.LabTest.KeyCols.LabTestGroupID, ItemID)
                For Each dr As DataRow In pLabTestGroup.getListRows.Rows
                    ' Only the first lab test in the dragged group is handed to the wizard. The
                    ' loop exits after one pass.
                    Dim frmWR As New frmWizardRecommendationMove(New Data.LabTest(Data.LabTest.ResultSources.RALTEVIA), dr("LabTestID"), NewParentID)
                    frmWR.ShowDialog()
                    frmWR.Dispose()
                    ' use for one pass
                    Exit For
                Next
            End If

        ElseIf TypeOf ExplorerType Is Data.Organisation Then
            If TypeOf ExplorerTypeSource Is Data.Organisation Then
                Dim oFarm1 As New Data.Organisation
                oFarm1.loadDetail(Data.EditModes.Edit, ItemID)
                ' The dragged trading name is merged into the target, and the dragged one is then
                ' removed.
                If MessageBox.Show("After farms and paddocks are merged to the destination trading name,  '" & oFarm1.OrganisationName & "' Trading Name will be removed. " & vbNewLine & _
                    "Do you wish to continue?", "Trading Name Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                oFarm1.combineOrganisation(NewParentID)
            End If
        End If

    End Sub

    Private Sub tree_explorer_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragOver
        Try

            ' The effect starts at None on every move and is raised to Move only for the allowed
            ' source and target pairs below.
            e.Effect = DragDropEffects.None
            m_treeDropNode = tree_explorer.GetNodeAt(tree_explorer.PointToClient(New Point(e.X, e.Y)))
            If m_treeDropNode Is Nothing Then
                If e.Effect = DragDropEffects.None Then
                    If Not m_treeDropNodeLast Is Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                        m_treeDropNodeLast = Nothing
                    End If
                End If
            Else
                ' check if parent is valid
                If m_treeDragNode Is Nothing OrElse m_treeDragNode.Parent Is Nothing OrElse m_treeDropNode.Parent Is Nothing Then
                    Exit Sub
                End If
                ' get dragdrop object
                Dim TargetType As Data.Explorer
                TargetType = CType(m_treeDropNode.Parent.Tag, Data.ExplorerNode).NodeObject
                Dim SourceType As Data.Explorer
                SourceType = CType(m_treeDragNode.Parent.Tag, Data.ExplorerNode).NodeObject

                If TypeOf TargetType Is Data.Farm Then
                    ' NewParentID here is the ID of the node above the drop target, which is the
                    ' record that owns it. A drop is allowed only when the dragged node sits under
                    ' a record with the same ID, so farms and paddocks can only be merged or moved
                    ' within one owner.
                    Dim NewParentID As Long
                    NewParentID = (CType(m_treeDropNode.Parent.Tag, Data.ExplorerNode)).NodeID
                    If TypeOf SourceType Is Data.Paddock Then
                        Dim TreeTargetID As Long
                        ' A dragged paddock's owner is taken three levels up, not one. The tree
                        ' depth between the paddock and its owning record therefore has to match
                        ' the depth between the target farm and its owner, or every paddock drop
                        ' is refused.
                        TreeTargetID = (CType(m_treeDragNode.Parent.Parent.Parent.Tag, Data.ExplorerNode)).NodeID
                        ' TargetType must match target
                        If TreeTargetID = NewParentID Then
                            e.Effect = DragDropEffects.Move
                        End If
                    ElseIf TypeOf SourceType Is Data.Farm Then
                        Dim TreeTargetID As Long
                        TreeTargetID = (CType(m_treeDragNode.Parent.Tag, Data.ExplorerNode)).NodeID
                        ' TargetType must match target
                        If TreeTargetID = NewParentID Then
                            e.Effect = DragDropEffects.Move
                        End If
                    End If
                ElseIf TypeOf TargetType Is Data.Paddock Then
                    Dim NewParentID As Long
                    NewParentID = (CType(m_treeDropNode.Parent.Tag, Data.ExplorerNode)).NodeID
                    If TypeOf SourceType Is Data.Paddock Then
                        Dim TreeTargetID As Long
                        TreeTargetID = (CType(m_treeDragNode.Parent.Tag, Data.ExplorerNode)).NodeID
                        ' TargetType must match target
                        If TreeTargetID = NewParentID Then
                            e.Effect = DragDropEffects.Move
                        End If

                        ' check if source is a lab test
                    ElseIf TypeOf SourceType Is Data.LabTestGroup Then
                        ' A lab test group may be dropped on any paddock. No owner check is made
                        ' for this pair.
                        e.Effect = DragDropEffects.Move
                    End If
                ElseIf TypeOf TargetType Is Data.Organisation Then
                    Dim NewParentID As Long
                    NewParentID = (CType(m_treeDropNode.Parent.Tag, Data.ExplorerNode)).NodeID
                    If TypeOf SourceType Is Data.Organisation Then
                        Dim TreeTargetID As Long
                        TreeTargetID = (CType(m_treeDragNode.Parent.Tag, Data.ExplorerNode)).NodeID
                        ' TargetType must match target
                        If TreeTargetID = NewParentID Then
                            e.Effect = DragDropEffects.Move
                        End If
                    End If
                End If

                ' set allowable drop
                If m_treeDropNode Is m_treeDropNodeHover Then
                    ' Hovering over the same node for more than one second while dragging expands
                    ' it, so deeper targets can be reached. Moving to a different node restarts
                    ' the timer.
                    If m_treeNodeHoverTime.AddSeconds(1) < Now And Not m_treeDropNode.Expanded Then
                        m_treeDropNode.Expand()
                    End If
                Else
                    m_treeNodeHoverTime = Now
                    m_treeDropNodeHover = m_treeDropNode
                End If

                If e.Effect = DragDropEffects.None Then
                    ' not dropable
                    If Not m_treeDropNodeLast Is Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    End If
                Else
                    ' highlight dropable item.
                    If Not m_treeDropNodeLast Is Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    End If
                    ' set backcolor of destination node, backcolor will change as outlook bar control
                    ' attempts to minimise resources.
                    m_treeDropNodeLast = m_treeDropNode
                    m_treeDropNodeLast.FullRowBackground = True
                    ' m_treeDropElementStyle is one style shared by all panels. It is applied to
                    ' the current target, and the previous target gets the tree's normal style
                    ' back.
                    m_treeDropNodeLast.Style = m_treeDropElementStyle
                End If
            End If
        Finally
        End Try
    End Sub

    Private Sub list_DoubleClick(ByVal pMenuItem As DevComponents.DotNetBar.ButtonItem)


    End Sub

    Private Sub menu_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim oButtonItem As ButtonItem
            Dim oPopupMenuItem As Data.PopupMenuItem

            oButtonItem = CType(sender, ButtonItem)
            If oButtonItem.Tag Is Nothing Then Exit Sub

            oPopupMenuItem = CType(oButtonItem.Tag, Data.PopupMenuItem)
            If oPopupMenuItem Is Nothing Then Exit Sub

            Cursor.Current = Cursors.WaitCursor
            oPopupMenuItem.ClickMenuItem()
            Cursor.Current = Cursors.Default

            m_explorerFilter.clearCache()
            refreshCurrentViews()
        Catch ex As Exception
            MsgBox("Error : " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub populateContextMenu(ByVal source As MenuSources, ByVal contextMenu_Action As ButtonItem)
        Try
            ' Empty contextmenu
            contextMenu_Action.SubItems.Clear()
            Dim iNodeCollection As New List(Of Integer)
            Select Case source
                Case MenuSources.Tree

                    ' if no right click has occured,
                    If m_rightClickTreeNode Is Nothing Then
                        m_explorer = Nothing
                    ElseIf m_rightClickTreeNode.Parent Is Nothing Or m_explorer Is Nothing Then
                        ' right click has occured, get right click item info.
                        m_explorer = CType(m_rightClickTreeNode.Tag, Data.ExplorerNode).NodeObject

                    Else
                        m_explorer = CType(m_rightClickTreeNode.Parent.Tag, Data.ExplorerNode).NodeObject
                        Dim ExplorerNode As Data.ExplorerNode = m_rightClickTreeNode.Tag

                        ' selected node is not a folder, get selected nodes.
                        If TypeOf m_explorer Is Data.Folder Then
                            ' This follows the same selection rules as populateMenu. Folder
                            ' children give their own object's menu, and record nodes give the
                            ' parent's menu with the node's ID.
                            m_explorer = ExplorerNode.NodeObject
                        Else
                            iNodeCollection.Add(ExplorerNode.NodeID)
                        End If
                    End If

                Case MenuSources.List
                    ' check if any items are selected?
                    If list_Explorer.SelectedItems.Count < 1 Then
                        ' nothing selected in list, add parent node menu items
                        If m_currentListNode Is Nothing Then Exit Sub
                        m_explorer = (CType(m_currentListNode.Tag, Data.ExplorerNode)).NodeObject
                    Else
                        Dim explorerNode As Data.ExplorerNode = list_Explorer.SelectedItems(0).Tag
                        ' explorer node is null exit
                        If explorerNode Is Nothing Then Exit Sub

                        m_explorer = explorerNode.NodeObject

                        ' get selected items
                        For Each lvi In list_Explorer.SelectedItems
                            iNodeCollection.Add(lvi.tag.NodeID)
                        Next
                    End If
            End Select

            If m_explorer Is Nothing Then Exit Sub

            ' process explorer menu items
            For Each popupMenuItem As Data.PopupMenuItem In m_explorer.PopupMenuItemCollection
                ' requires selection
                If Not popupMenuItem.RequireSelection Or iNodeCollection.Count > 0 Then
                    ' menu item does not allow multiselect and can't have a previously selected row
                    If popupMenuItem.RequireSelection AndAlso _
                        Not popupMenuItem.HasMultiSelect AndAlso _
                        iNodeCollection.Count > 1 Then
                        Continue For
                    End If

                    Dim menuItem As New ButtonItem("contextButton_" & popupMenuItem.Text, popupMenuItem.Text)
                    menuItem.Icon = popupMenuItem.Icon
                    ' Set BeginGroup property for groups
                    menuItem.BeginGroup = popupMenuItem.BeginNewGroup

                    ' Set button click event to method that performs the Action
                    AddHandler menuItem.Click, AddressOf Me.menu_ItemClick

                    ' Set Tag property to a PopupMenuItem object to hold properties
                    popupMenuItem.NodeIDCollection = iNodeCollection
                    popupMenuItem.ExplorerNode = m_explorer
                    menuItem.Tag = popupMenuItem

                    ' Add menu item to collection
                    contextMenu_Action.SubItems.Add(menuItem)
                End If
            Next
            ' This is the same rule as the toolbar: when two add actions lead the list, only the
            ' second is kept.
            If contextMenu_Action.SubItems.Count >= 2 AndAlso contextMenu_Action.SubItems(0).Text.StartsWith("Add ") AndAlso contextMenu_Action.SubItems(1).Text.StartsWith("Add ") Then contextMenu_Action.SubItems.RemoveAt(0)

            ' Add separator
            Dim baseMenuItem As ButtonItem

            ' refresh
            Select Case source
                Case MenuSources.Tree
                    baseMenuItem = New ButtonItem("button_RefreshTree", "Refresh")
                    baseMenuItem.Icon = g_iconRefresh
                    baseMenuItem.BeginGroup = True

                    ' Set button click event to method that performs the Action
                    AddHandler baseMenuItem.Click, AddressOf menu_RefreshTree_Click

                    ' Add menu item to collection
                    contextMenu_Action.SubItems.Add(baseMenuItem)

                Case MenuSources.List
                    baseMenuItem = New ButtonItem("button_RefreshList", "Refresh")
                    baseMenuItem.Icon = g_iconRefresh
                    baseMenuItem.BeginGroup = True
                    ' Set button click event to method that performs the Action
                    AddHandler baseMenuItem.Click, AddressOf menu_RefreshList_Click
                    ' Add menu item to collection
                    contextMenu_Action.SubItems.Add(baseMenuItem)

                    ' if the item has children - show explore button
                    If iNodeCollection.Count = 1 Then
                        ' Explore is offered only for a single selected row whose matching tree
                        ' child has children once it is loaded.
                        If NodeHasChildren(iNodeCollection(0)) Then
                            ' explore 
                            baseMenuItem = New ButtonItem("button_Explore", "Explore")
                            baseMenuItem.Icon = g_iconExplorer
                            ' Set button click event to method that performs the Action
                            AddHandler baseMenuItem.Click, AddressOf menu_Explore_Click
                            contextMenu_Action.SubItems.Add(baseMenuItem)
                        End If
                    End If

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub contextMenu_TreeAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_TreeAction.PopupOpen
        populateContextMenu(MenuSources.Tree, sender)
    End Sub

    Private Sub contextMenu_ListAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_ListAction.PopupOpen
        Try
            Try
                populateContextMenu(MenuSources.List, sender)
            Catch ex As Exception

            End Try
        Finally
        End Try
    End Sub

#Region "Button/Menubar Actions"

    Private Sub biClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles biClose.Click
        ' The main window is told which child is closing, by title, before the form closes.
        g_frmMainRibbon.closeMDIChild(Me.Text)
        Me.Close()
    End Sub

    Private Sub closeForm()
        g_frmMainRibbon.closeMDIChild(Me.Text)
        Me.Close()
    End Sub

#End Region

    Private Sub list_Explorer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Explorer.DoubleClick
        Dim explorerNode As Data.ExplorerNode = list_Explorer.SelectedItems(0).Tag
        ' no action for a folder
        If explorerNode.NodeObject.GetType.ToString.ToLower = "soilmate.data.folder" Then
        Else
            ' object is not a folder
            explorerNode.NodeObject.executeEdit(m_explorer, explorerNode.NodeID)
        End If
    End Sub

    Private Sub tree_explorer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseDown
        ' A left press clears the right-click node. A right press sets it to the node under the
        ' pointer, which populateContextMenu then uses.
        m_rightClickTreeNode = Nothing
        ' store drog drop point
        m_treeDragNode = tree_explorer.GetNodeAt(e.X, e.Y)

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right

                'get right click node.
                m_rightClickTreeNode = m_treeDragNode

        End Select

        If Not m_treeDragNode Is Nothing Then
            ' Remember the point where the mouse down occurred.
            ' The DragSize indicates the size that the mouse can move
            ' before a drag event should be started.
            Dim dragSize As Size = SystemInformation.DragSize

            ' Create a rectangle using the DragSize, with the mouse position
            ' being at the center of the rectangle.
            m_treeNodeDragBox = New Rectangle(New Point(e.X - (dragSize.Width / 2), _
                                           e.Y - (dragSize.Height / 2)), dragSize)
        Else
            ' Reset the rectangle if the mouse is not over an item in the tree.
            m_treeNodeDragBox = Rectangle.Empty
        End If

    End Sub

    Private Sub tree_explorer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseMove
        If m_treeDragNode Is Nothing OrElse m_treeDragNode.Parent Is Nothing Then
            Exit Sub
        End If

        ' get dragdrop object

        Dim TargetType As Data.Explorer
        TargetType = CType(m_treeDragNode.Parent.Tag, Data.ExplorerNode).NodeObject
        ' A drag starts only for nodes listed under a paddock, farm or lab test group explorer.
        ' Other nodes can be clicked without starting a drag.
        If (TypeOf TargetType Is Data.Paddock OrElse _
            TypeOf TargetType Is Data.Farm OrElse _
            TypeOf TargetType Is Data.LabTestGroup) Then
            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

                ' If the mouse moves outside the rectangle, start the drag.
                If (m_treeNodeDragBox <> Rectangle.Empty) And Not m_treeNodeDragBox.Contains(e.X, e.Y) Then

                    ' Proceed with the drag and drop, passing in the tree node.
                    Dim dropEffect As System.Windows.Forms.DragDropEffects = tree_explorer.DoDragDrop(m_treeDragNode, System.Windows.Forms.DragDropEffects.Move)
                    ' clear selected node; the drop took the mouse-up, so MouseUp does not clear the
                    ' drag node (the refresh below may take its parent out of the tree)
                    m_treeDragNode = Nothing
                    m_treeDropNode = Nothing
                    m_treeDropNodeLast = Nothing
                    m_treeDropNodeHover = Nothing
                    ' DoDragDrop blocks until the drop finishes. The views are reloaded only when
                    ' DragOver allowed a Move, because tree_explorer_DragDrop does not refresh
                    ' anything itself.
                    If dropEffect = System.Windows.Forms.DragDropEffects.Move Then
                        ' A move may have occurred, refresh the views.
                        refreshCurrentViews()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub tree_explorer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseUp
        ' Start the drag-and-drop requires user to move mouse beyond NodeDragBox
        m_treeNodeDragBox = Rectangle.Empty
        ' Clearing the drag node here means a later mouse move cannot start a drag from a stale
        ' press.
        m_treeDragNode = Nothing
    End Sub

End Class
