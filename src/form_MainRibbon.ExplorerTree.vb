' Builds and keeps current the explorer side of the main form. Each navigation pane holds an
' AdvTree whose Tag is a root ExplorerNode, and tree_explorer points at the tree in use. Rows come
' from Explorer.getListRows under the shared m_explorerFilter into ExplorerNode.dt, become
' TreeItem lists in getTreeNodes, and are merged into child nodes by populateTreeNodes.
' refreshCurrentViews then updates the title and the list view for the selected node.
' populateIcons and populateTreeFilter must run before loadTreeViews, because AddNavigationPanel
' reads m_explorerIconCollection and binds m_treeFilterCollection.
Imports SoilMate.ExceptionExtensions
Imports SoilMate.Common
Imports SoilMate.Data
Imports System.Windows.Forms
Imports SoilMate.Controls
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.Xml

Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region " Fields "

#End Region

    ''' <summary>
    ''' A double-click runs the default popup menu item of the selected row's explorer and aims it
    ''' at that one row's ID. menu_Explore_Click is the fallback when no default exists. Exceptions
    ''' are only logged, so the user sees nothing when this fails.
    ''' </summary>
    Private Sub list_Explorer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Explorer.DoubleClick
        Try
            WriteLog("list_Explorer_DoubleClick - Start")
            If list_Explorer.SelectedItems.Count = 0 Then Return
            Dim selectedExplorerNode As ExplorerNode = list_Explorer.SelectedItems(0).Tag
            If selectedExplorerNode Is Nothing Then Return
            Dim nodeExplorer As Explorer = selectedExplorerNode.NodeObject
            Dim nodeID As Long = selectedExplorerNode.NodeID
            If nodeExplorer.PopupMenuItemCollection.DefaultPopupMenuItem Is Nothing Then
                menu_Explore_Click(sender, e)
            Else
                ' The default item acts on the ExplorerNode and NodeIDCollection it holds, so both
                ' are set before ClickMenuItem runs.
                nodeExplorer.PopupMenuItemCollection.DefaultPopupMenuItem.ExplorerNode = nodeExplorer
                nodeExplorer.PopupMenuItemCollection.DefaultPopupMenuItem.NodeIDCollection = (New Integer() {CInt(nodeID)}).ToList()
                nodeExplorer.PopupMenuItemCollection.DefaultPopupMenuItem.ClickMenuItem()
            End If
        Catch ex As Exception
            WriteLog("list_Explorer_DoubleClick Unhandled - " & ex.ToString())
        Finally
            WriteLog("list_Explorer_DoubleClick - End")
        End Try
    End Sub

#Region " Sorting "

    ''' <summary>
    ''' Maps the clicked column index to a column of the list shown for m_currentListNode, then
    ''' sorts by that column's Column value through setSort.
    ''' </summary>
    Private Sub list_Explorer_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles list_Explorer.ColumnClick
        Try
            WriteLog("list_Explorer_ColumnClick - Start")
            If m_currentListNode Is Nothing Then Return
            Dim listExplorerNode As ExplorerNode = m_currentListNode.Tag
            If listExplorerNode.NodeObject Is Nothing Then Return
            Dim column As ExplorerListColumn = listExplorerNode.NodeObject.getListRowsColumns(e.Column)
            setSort(column.Column)
        Catch ex As Exception
            WriteLog("list_Explorer_ColumnClick Unhandled - " & ex.ToString())
        Finally
            WriteLog("list_Explorer_ColumnClick - End")
        End Try
    End Sub


#End Region

    Private Sub list_Explorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Explorer.Click
        Try
            WriteLog("list_Explorer_Click - Start")
            ' A single click rebuilds the action menu from the list as its source.
            populateMenu(MenuSources.List)
        Catch ex As Exception
            WriteLog("list_Explorer_Click Unhandled - " & ex.ToString())
        Finally
            WriteLog("list_Explorer_Click - End")
        End Try
    End Sub

    Private Sub fltExplorer_FilterApplied()
        ' Passes the filter panel's row filter to the list view through setRowFilter.
        setRowFilter(fltExplorer.RowFilter)
    End Sub

    ''' <summary>
    ''' Changing the filter makes every tree stale, because all of them share m_explorerFilter. Each
    ''' tree is emptied and its root TreeInit is reset, but initTree reloads only the current tree.
    ''' The other trees reload the next time initTree runs for them.
    ''' </summary>
    Private Sub cboTreeFilter_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTreeFilter.SelectionChangeCommitted
        Dim tvIndex As Integer = If(tree_explorer.SelectedNode Is Nothing, -1, tree_explorer.SelectedNode.Index)
        Dim currentTreeNode As DevComponents.AdvTree.Node = tree_explorer.SelectedNode
        ' SelectedValue is the TreeFilter item from m_treeFilterCollection, which is the combo's
        ' DataSource. It is read late-bound.
        m_explorerFilter.ExplorerFilterType = CType(sender, System.Windows.Forms.ComboBox).SelectedValue.ExplorerFilterType
        m_explorerFilter.clearCache()
        For Each tree As DevComponents.AdvTree.AdvTree In m_treeViews
            CType(tree.Tag, ExplorerNode).TreeInit = False
            tree.Nodes.Clear()
        Next
        initTree()
        If Not currentTreeNode Is Nothing Then
            ' Clear detaches the old node, but its Parent chain and Tags still carry the IDs that
            ' findRebuiltNode follows to find the matching node in the new tree.
            Dim rebuiltNode As DevComponents.AdvTree.Node = findRebuiltNode(currentTreeNode)
            If Not rebuiltNode Is Nothing Then tree_explorer.SelectedNode = rebuiltNode
        End If
        refreshCurrentViews()
    End Sub

#Region " Panel and tree Setup "

    ''' <summary>
    ''' Icons are keyed by type Name. Folder uses built-in resources, most types load an embedded
    ''' .ico, and the associated types reuse an icon already added.
    ''' </summary>
    Private Sub populateIcons()
        Dim executingAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim eiFolder As New ExplorerIcon
        eiFolder.Icon = My.Resources.Resources.ClosedFolder.ToBitmap
        eiFolder.SelectedIcon = My.Resources.Resources.OpenFolder.ToBitmap
        m_explorerIconCollection.Add(GetType(Folder).Name, eiFolder)

        populateIcon(GetType(Organisation))
        populateIcon(GetType(Farm))
        populateIcon(GetType(Paddock))
        ' SeasonYear is stored under its own type name but loads the resource named GrowingSeason.
        populateIcon(GetType(SeasonYear), "GrowingSeason")
        populateIcon(GetType(ManagementZone))
        populateIcon(GetType(PaddockSection))
        populateIcon(GetType(LabTestGroup))
        ' These lookups read the LabTestGroup key, so they must come after
        ' populateIcon(GetType(LabTestGroup)).
        populateIconAssociate(GetType(LabTestGroup), GetType(Data.LabTest))
        populateIconAssociate(GetType(LabTestGroup), GetType(LabTestAnalyte))
        populateIconAssociate(GetType(LabTestGroup), GetType(RecommendationLabTest))
        populateIcon(GetType(Data.Recommendation))
        populateIconAssociate(GetType(Data.Recommendation), GetType(RecommendationGroup))
        populateIcon(GetType(GrowingSeasonCrop))
        populateIcon(GetType(Contact))
        populateIcon(GetType(EvaluationModelParameter))
        populateIcon(GetType(Explorer), "SoilMateExplorer")
    End Sub

    ''' <summary>
    ''' The resource name is "SoilMate." plus the icon name plus ".ico". For example, GetType(Farm)
    ''' with no Name loads SoilMate.Farm.ico and stores it under "Farm". A missing resource makes
    ''' GetManifestResourceStream return Nothing, and the Icon constructor then throws.
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim iconName As String = Name
        If iconName = "" Then
            iconName = Type.Name
        End If
        Dim executingAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim eIcon As New ExplorerIcon
        eIcon.Icon = New Icon(executingAssembly.GetManifestResourceStream("SoilMate." & iconName & ".ico"), 16, 16).ToBitmap()
        ' The same bitmap serves as both the normal and the selected image.
        eIcon.SelectedIcon = eIcon.Icon
        m_explorerIconCollection.Add(Type.Name, eIcon)
    End Sub

    Private Sub populateIconAssociate(ByVal fromType As Type, ByVal toType As Type)
        m_explorerIconCollection.Add(toType.Name, m_explorerIconCollection(fromType.Name))
    End Sub

    ''' <summary>
    ''' Starts the shared filter at All and builds the two choices that every pane's combo binds to.
    ''' </summary>
    Private Sub populateTreeFilter()
        m_explorerFilter.ExplorerFilterType = ExplorerFilterTypes.All
        m_treeFilterCollection = New List(Of TreeFilter)
        m_treeFilterCollection.Add(New TreeFilter(ExplorerFilterTypes.All, "All"))
        m_treeFilterCollection.Add(New TreeFilter(ExplorerFilterTypes.WorkRequired, "Work required"))
    End Sub

    Private Sub loadTreeViews()

        ' Looks up the current adviser's display name for the label of the "Current Adviser" node.
        Dim adviserName As String = m_dataUtil.getRefText("vw_Adviser_List", "AdviserID", g_currentUserAdviserID, "Name")
        Dim adviserExplorer As New Adviser
        Dim myFolder As New Folder("", 0)
        With myFolder
            .addNode("Growing Seasons", New SeasonYear)
            .addNode("Contacts", New Contact)
            ' The licence flags decide which nodes and panels exist, so the panel count can differ
            ' between users.
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                .addNode("Evaluation Model Parameters", New EvaluationModelParameter)
            End If
            .addNode("Other Products", New OtherBlend)
            ' This node's explorer is the child that the Adviser explorer returns for the current
            ' user's adviser ID.
            .addNode("Current Adviser - " & adviserName, adviserExplorer.getChildNode(g_currentUserAdviserID))
            .addNode("Advisers", adviserExplorer)
        End With
        Dim labTestFolder As New Folder("", 0)
        With labTestFolder
            .addNode("Sample Logging", New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged))
            .addNode("Unmatched Lab Tests", New Data.LabTest(Data.LabTest.ResultSources.SoilMate))
            .addNode("Lab Tests Matched", New LabTestPrelogged(LabTestPrelogged.ListModes.Matched))
            .addNode("Lab Tests - All", New LabTestGroup)
        End With
        ' Items, m_treeViews and tree_explorer are reset together so that the panels added below
        ' rebuild both lists from empty.
        navigation_Tree.Items.Clear()
        m_treeViews = New List(Of DevComponents.AdvTree.AdvTree)
        tree_explorer = Nothing
        ' Trading Names is always the first panel added, so it is m_treeViews(0).
        AddNavigationPanel("Trading Names", New Organisation, , True)

        If g_currentUserLicenceDetail.ShowSMEA Then
            ' Uses the splash bitmap when one is loaded and the application icon otherwise. IIf
            ' evaluates both branches and returns Object, which converts to Bitmap.
            AddNavigationPanel("Lab Test Processing - All", labTestFolder, IIf(m_bmpSplash Is Nothing, My.Resources.SoilMate.ToBitmap, m_bmpSplash))
        End If
        If g_currentUserLicenceDetail.ShowRALTEVIA Then
            AddNavigationPanel("Lab Tests - All", New LabTestGroup, , True)
        End If
        AddNavigationPanel("Recommendations", New Data.Recommendation, , True)
        AddNavigationPanel("Management", myFolder, g_iconManagementFolder.ToBitmap)
        navigation_Tree.RecalcLayout()

        Dim rearrangeNavigationTree As Boolean = True

        Try
            ' The layout file sits in the startup folder. A missing file, bad XML or no
            ' navigationbar element raises an exception in this block. The empty Catch below
            ' absorbs it and leaves the default arrangement in place.
            Dim savedLayout As String = Path.Combine(Application.StartupPath, "navigation_tree.xml")
            Dim xmlDoc As XmlDocument = New XmlDocument
            xmlDoc.Load(savedLayout)

            Dim navigationBarNodes As XmlNodeList = xmlDoc.GetElementsByTagName("navigationbar")

            ' A saved layout is applied only when it has one entry per panel. The ShowSMEA and
            ' ShowRALTEVIA licence flags change how many panels exist, and a layout saved under
            ' other flags would not match.
            If navigationBarNodes(0).ChildNodes.Count = navigation_Tree.Items.Count Then
                rearrangeNavigationTree = False
                navigation_Tree.LoadLayout(savedLayout)
                ' Every button is made visible after the layout loads, so none stays hidden by the
                ' saved state.
                For Each item As ButtonItem In navigation_Tree.Items
                    item.Visible = True
                Next

            End If

        Catch
            'Just catch all errors
        End Try

        If rearrangeNavigationTree Then

            ' With no matching layout, ShowMoreButtons runs once per item so that every panel
            ' button is shown.
            For Each item As ButtonItem In navigation_Tree.Items
                navigation_Tree.NavigationBar.ShowMoreButtons()
            Next
            navigation_Tree.RecalcLayout()
        End If


        ' Checks the first button, lets pending messages run so the pane switch completes, and
        ' only then points tree_explorer at the first tree and fills it.
        CType(navigation_Tree.Items(0), ButtonItem).Checked = True
        Application.DoEvents()
        tree_explorer = m_treeViews(0)

        initTree()
    End Sub

    ''' <summary>
    ''' Builds one pane: a button, and a panel holding the filter combo docked at the top and the
    ''' tree filling the rest. When CreateRootFolder is True, the explorer is wrapped in a Folder
    ''' with one node named after the pane, so the tree shows a single top node. Otherwise the
    ''' passed explorer itself serves as the root folder.
    ''' </summary>
    Private Sub AddNavigationPanel(ByVal Name As String, ByVal Explorer As Explorer, Optional ByVal CustomIcon As Bitmap = Nothing, Optional ByVal CreateRootFolder As Boolean = True)
        Dim navButton As New DevComponents.DotNetBar.ButtonItem
        Dim navigationPanePanel As New DevComponents.DotNetBar.NavigationPanePanel
        Dim navTree As New DevComponents.AdvTree.AdvTree
        Dim combo As New System.Windows.Forms.ComboBox
        Dim treeNodeStyle As DevComponents.DotNetBar.ElementStyle

        'Navigation Pane Panel        
        With navigationPanePanel
            .Controls.Add(navTree)
            .Controls.Add(combo)
            ' Moving the tree to the front of the z-order makes it dock last. It then fills the
            ' space left under the combo instead of hiding it.
            .Controls.SetChildIndex(navTree, 0)
            .Dock = System.Windows.Forms.DockStyle.Fill
            .DockPadding.Left = 1
            .DockPadding.Right = 1
            .DockPadding.Top = 1
            .Name = "NavigationPanePanel_" & Name
            .ParentItem = navButton
            .Style.Alignment = System.Drawing.StringAlignment.Center
            .Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
            .Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
            .Style.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
            .Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
            .Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
            .Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
            .Style.GradientAngle = 90
            .StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
            .StyleMouseOver.Alignment = System.Drawing.StringAlignment.Center
        End With

        ' Uses the icon for the explorer's type, or the generic Explorer icon when that type has
        ' none.
        Dim navIcon = GetExplorerIcon(Explorer)

        'Navigation Pane Button

        With navButton
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            ' Every button starts checked, but OptionGroup "navBar" keeps only one checked at a
            ' time. loadTreeViews later checks item 0.
            .Checked = True
            Dim iconImage As Bitmap = CustomIcon
            If CustomIcon Is Nothing Then iconImage = navIcon.Icon
            ' Redraws the chosen image at 16x16, so large custom bitmaps such as the splash image
            ' fit the button.
            Dim iconBitmap As New Bitmap(16, 16)
            Dim g As Graphics = Graphics.FromImage(iconBitmap)
            g.DrawImage(iconImage, 0, 0, 16, 16)
            g.Dispose()
            .Image = iconBitmap
            .Name = "ButtonItem_" & Name
            .OptionGroup = "navBar"
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
            .Text = Name
            .Tooltip = Name
            AddHandler .VisibleChanged, AddressOf button_VisibleChanged
        End With

        'Tree Filter Combo Box
        With combo
            .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            .Dock = System.Windows.Forms.DockStyle.Top
            .Name = "ComboTreeFilter_" & Name
            ' All combos bind to the same filter list and share one SelectionChangeCommitted
            ' handler.
            .DataSource = m_treeFilterCollection
            AddHandler .SelectionChangeCommitted, AddressOf cboTreeFilter_SelectionChangeCommitted
        End With

        Dim rootFolder As Folder
        If CreateRootFolder Then
            rootFolder = New Folder("", 0)
            rootFolder.addNode(Name, Explorer)
        Else
            ' Without wrapping, the explorer is used directly as the root, so it must convert to a
            ' Folder.
            rootFolder = Explorer
        End If

        Dim rootExplorerNode As New ExplorerNode
        With rootExplorerNode
            .NodeID = 0
            .NodeObject = rootFolder
            ' Only the single wrapper node is opened automatically when initTree first fills the
            ' tree.
            .Expand = CreateRootFolder
            ' TreeInit stays False so the tree is filled lazily when initTree first runs for it.
            .TreeInit = False
        End With


        'Tree Drop Element Style
        treeNodeStyle = New DevComponents.DotNetBar.ElementStyle
        treeNodeStyle.Name = "ElementStyle"
        treeNodeStyle.TextColor = System.Drawing.SystemColors.ControlText

        ' m_treeDropElementStyle is one shared field, set to the same values on each call.
        m_treeDropElementStyle.BackColor = System.Drawing.Color.White
        m_treeDropElementStyle.BackColor2 = System.Drawing.Color.FromArgb(228, 228, 240)
        m_treeDropElementStyle.BackColorGradientAngle = 90
        m_treeDropElementStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderColor = System.Drawing.Color.DarkGray
        m_treeDropElementStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.CornerDiameter = 4
        m_treeDropElementStyle.Name = "TreeDropElementStyle"
        m_treeDropElementStyle.TextColor = System.Drawing.Color.Black
        'Tree View
        With navTree
            .BackColor = System.Drawing.SystemColors.Window
            .BackgroundStyle.Class = "TreeBorderKey"
            .Dock = System.Windows.Forms.DockStyle.Fill
            .DragDropEnabled = False
            .ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
            .ExpandWidth = 14
            .HotTracking = True
            .LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
            .Location = New System.Drawing.Point(0, 0)
            .Name = "TreeView_" & Name
            .NodeStyle = treeNodeStyle
            ' FullPath joins node texts with this separator, and refreshCurrentViews shows that
            ' path in the form title.
            .PathSeparator = ">>"
            .Size = New System.Drawing.Size(405, 346)
            .Styles.Add(treeNodeStyle)
            .SuspendPaint = False
            .TabIndex = 22
            .Text = ""
            .TabIndex = 1
            .Dock = DockStyle.Fill
            ' The root ExplorerNode in Tag is what initTree and the filter change read to fill and
            ' reset this tree.
            .Tag = rootExplorerNode
        End With
        contextMenu_Bar.SetContextMenuEx(navTree, contextMenu_TreeAction)
        m_treeViews.Add(navTree)
        navigation_Tree.Items.Add(navButton)
        Me.navigation_Tree.Controls.Add(navigationPanePanel)
    End Sub

#End Region

    ''' <summary>
    ''' Refreshes the expanded nodes first, then repopulates the selected node and puts its path in
    ''' the title. The list view is reloaded only when the selection has changed since the last
    ''' load, but its rows are refreshed every time.
    ''' </summary>
    Public Sub refreshCurrentViews()
        Cursor.Current = Cursors.WaitCursor
        contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
        refreshTreeExpandedNodes()
        If tree_explorer Is Nothing OrElse tree_explorer.SelectedNode Is Nothing Then
            Me.Text = m_formTitle
        Else
            Me.Text = m_formTitle & ": " & tree_explorer.SelectedNode.FullPath
            populateTreeNode(tree_explorer.SelectedNode)

            If m_currentListNode Is Nothing OrElse Not tree_explorer.SelectedNode Is m_currentListNode Then
                ' m_currentListNode records which node the list view is built for. The column
                ' click handler uses it to map columns.
                m_currentListNode = tree_explorer.SelectedNode
                loadListView()
            End If

            refreshListView(False)
            tree_explorer.SelectedNode.EnsureVisible()
        End If

        Cursor.Current = Cursors.Default
    End Sub

#Region " Tree Routines "

    ''' <summary>
    ''' Only the first call for a tree loads its top-level nodes. Later calls just make sure
    ''' something is selected. If getTreeNodes fails, TreeInit stays False, so the next call tries
    ''' again.
    ''' </summary>
    Private Sub initTree()
        Dim rootExplorerNode As ExplorerNode = tree_explorer.Tag
        If Not rootExplorerNode.TreeInit Then
            Dim treeItemCollection As List(Of TreeItem) = Nothing
            Dim treeItemIDCollection As Dictionary(Of Integer, TreeItem) = Nothing
            If getTreeNodes(rootExplorerNode, treeItemCollection, treeItemIDCollection) Then
                For Each item As TreeItem In treeItemCollection
                    ' Each top-level node gets its NodeObject from the root folder's getChildNode.
                    ' For a wrapped pane, that is the pane's own explorer.
                    tree_explorer.Nodes.Add(populateTreeNodeNewNode(item.ID, item.Text, rootExplorerNode.NodeObject))
                Next
                If tree_explorer.Nodes.Count > 0 Then
                    tree_explorer.SelectedNode = tree_explorer.Nodes(0)
                    If rootExplorerNode.Expand Then tree_explorer.SelectedNode.Expand()
                End If
                rootExplorerNode.TreeInit = True
            End If

        Else
            If tree_explorer.SelectedNode Is Nothing AndAlso tree_explorer.Nodes.Count > 0 Then tree_explorer.SelectedNode = tree_explorer.Nodes(0)
        End If
        ' Lets the tree repaint before the caller continues.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Rebuilds the root-to-node path of the detached node, then walks the new tree one level at a
    ''' time, matching NodeID among siblings. Each matched ancestor is populated and expanded so
    ''' that its children exist for the next level. The search stops at the first level with no
    ''' match and returns the deepest match, or Nothing. Example: for an old path Root &gt; Farm 12
    ''' &gt; Paddock 40, where 40 is filtered out, the Farm 12 node is returned.
    ''' </summary>
    Private Function findRebuiltNode(ByVal oldNode As DevComponents.AdvTree.Node) As DevComponents.AdvTree.Node
        Dim nodePath As New List(Of DevComponents.AdvTree.Node)
        Dim pathNode As DevComponents.AdvTree.Node = oldNode
        While Not pathNode Is Nothing
            nodePath.Insert(0, pathNode)
            pathNode = pathNode.Parent
        End While
        Dim found As DevComponents.AdvTree.Node = Nothing
        Dim searchNodes As DevComponents.AdvTree.NodeCollection = tree_explorer.Nodes
        For Each oldStep As DevComponents.AdvTree.Node In nodePath
            Dim match As DevComponents.AdvTree.Node = Nothing
            If TypeOf oldStep.Tag Is ExplorerNode Then
                For Each candidate As DevComponents.AdvTree.Node In searchNodes
                    If TypeOf candidate.Tag Is ExplorerNode AndAlso CType(candidate.Tag, ExplorerNode).NodeID = CType(oldStep.Tag, ExplorerNode).NodeID Then
                        match = candidate
                        Exit For
                    End If
                Next
            End If
            If match Is Nothing Then Exit For
            found = match
            ' The target node itself is not expanded; only its ancestors are.
            If Not oldStep Is oldNode Then
                populateTreeNode(found)
                found.Expand()
            End If
            searchNodes = found.Nodes
        Next
        Return found
    End Function

    ''' <summary>
    ''' Refresh starts at the current tree's top level and does nothing when no tree is active yet.
    ''' </summary>
    Private Sub refreshTreeExpandedNodes()
        If tree_explorer Is Nothing Then Exit Sub
        refreshTreeExpandedNodes(tree_explorer.Nodes)
    End Sub

    ''' <summary>
    ''' Recursion goes only into expanded nodes, so collapsed branches are not reloaded. The one
    ''' exception is the collapsed selected node, whose rows are reloaded for the list view without
    ''' rebuilding its children.
    ''' </summary>
    Private Sub refreshTreeExpandedNodes(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection)
        If NodeCollection Is Nothing Then Exit Sub
        For Each childNode As DevComponents.AdvTree.Node In NodeCollection
            If childNode.Expanded Then
                populateTreeNode(childNode)
                refreshTreeExpandedNodes(childNode.Nodes)
            Else
                If childNode Is tree_explorer.SelectedNode Then
                    refreshDataTable(childNode)
                End If
            End If
        Next
    End Sub

    Private Sub refreshDataTable(ByVal parentNode As DevComponents.AdvTree.Node)
        If parentNode Is Nothing Then Exit Sub
        refreshDataTable(CType(parentNode.Tag, ExplorerNode))
    End Sub

    ''' <summary>
    ''' Stores the rows for this node under the current filter in dt. A Nothing result is reported
    ''' with the explorer's LastError, and callers treat a Nothing dt as failure.
    ''' </summary>
    Private Sub refreshDataTable(ByVal ExplorerNode As ExplorerNode)
        If ExplorerNode Is Nothing Then Exit Sub
        If Not ExplorerNode.NodeObject Is Nothing Then
            ExplorerNode.dt = ExplorerNode.NodeObject.getListRows(m_explorerFilter)
            If ExplorerNode.dt Is Nothing Then
                MsgBox("Unable to display tree node for object " & ExplorerNode.NodeObject.GetType.ToString & Chr(13) & Chr(10) & "Error: " & ExplorerNode.NodeObject.LastError)
            End If
        End If
    End Sub

#Region " Populating context menu "

    ''' <summary>
    ''' A node with no ExplorerNode Tag has no data source and is skipped. Layout is suspended while
    ''' its rows and children are rebuilt.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)
        If parentNode.Tag Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        tree_explorer.SuspendLayout()
        refreshDataTable(parentNode)
        populateTreeNodes(parentNode)
        tree_explorer.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Merges the fresh items into the existing children instead of clearing them. Surviving Node
    ''' objects stay in place and keep their own expanded state and child nodes.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)
        Dim parentExplorerNode As ExplorerNode = parentNode.Tag
        If parentExplorerNode Is Nothing Then Exit Sub
        Dim childNodes As DevComponents.AdvTree.NodeCollection = parentNode.Nodes
        Dim treeItemList As List(Of TreeItem) = Nothing
        Dim treeItemIDCollection As Dictionary(Of Integer, TreeItem) = Nothing
        If getTreeNodes(parentExplorerNode, treeItemList, treeItemIDCollection) Then
            ' The loop runs backwards so that RemoveAt does not shift nodes that have not been
            ' checked yet. Nodes with no Tag are left untouched.
            For i As Integer = childNodes.Count - 1 To 0 Step -1
                Dim childNode As DevComponents.AdvTree.Node = childNodes(i)
                If Not childNode.Tag Is Nothing Then
                    Dim explorerNodeCheck As ExplorerNode = childNode.Tag
                    Dim id As Integer = explorerNodeCheck.NodeID
                    If treeItemIDCollection.ContainsKey(id) Then
                        Dim existingItem As TreeItem = treeItemIDCollection(id)
                        ' Exists marks an item as already shown, so the insertion pass below skips
                        ' it.
                        existingItem.Exists = True
                        If childNode.Text <> existingItem.Text Then childNode.Text = existingItem.Text
                    Else
                        childNode.Tag = Nothing
                        childNodes.RemoveAt(i)
                    End If
                End If

            Next
            For Each item As TreeItem In treeItemList
                If Not item.Exists Then
                    ' Index is the item's position among the distinct rows. Example: items A(0),
                    ' B(1), C(2) with children A and C, so B is inserted at 1 and the order
                    ' becomes A, B, C. An index past the end appends the item.
                    If item.Index >= childNodes.Count Then
                        childNodes.Add(populateTreeNodeNewNode(item.ID, item.Text, parentExplorerNode.NodeObject))
                    Else
                        childNodes.Insert(item.Index, populateTreeNodeNewNode(item.ID, item.Text, parentExplorerNode.NodeObject))
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the ordered item list and an ID lookup from the node's freshly loaded rows. Only the
    ''' first row for each ID is kept, and Index counts only kept rows. Returns False when no table
    ''' could be loaded; the two outputs are then empty but not Nothing.
    ''' </summary>
    Private Function getTreeNodes(ByVal ExplorerNode As ExplorerNode, ByRef TreeItemCollection As Generic.List(Of TreeItem), ByRef TreeItemIDCollection As Generic.Dictionary(Of Integer, TreeItem)) As Boolean
        TreeItemCollection = New List(Of TreeItem)
        TreeItemIDCollection = New Dictionary(Of Integer, TreeItem)
        refreshDataTable(ExplorerNode)
        If ExplorerNode.dt Is Nothing Then Return False
        Dim intIndex As Integer = 0
        For Each row As DataRow In ExplorerNode.dt.Rows
            Dim ID As Long = row.Item(ExplorerNode.NodeObject.getColumnID)
            If Not TreeItemIDCollection.ContainsKey(ID) Then
                Dim Text As String
                Try
                    ' Appending "" turns the cell value into a String. A failing column read gives
                    ' an error text instead, so one bad row does not stop the whole load.
                    Text = row.Item(ExplorerNode.NodeObject.getColumnName) & ""
                Catch ex As Exception
                    Text = "Error: " & ExplorerNode.NodeObject.getColumnName & "(" & ExplorerNode.NodeObject.GetType.ToString & ")"
                End Try
                Dim newItem As New TreeItem(ID, Text, intIndex)
                TreeItemCollection.Add(newItem)
                TreeItemIDCollection.Add(ID, newItem)
                intIndex += 1
            End If
        Next
        Return True
    End Function


    ''' <summary>
    ''' The child's NodeObject comes from the parent explorer's getChildNode for this ID. The icon
    ''' follows the parent explorer's type, not the child's.
    ''' </summary>
    Private Function populateTreeNodeNewNode(ByVal NodeID As Long, ByVal NodeText As String, ByVal parentExplorer As SoilMate.Data.Explorer) As DevComponents.AdvTree.Node
        'create node
        Dim myExplorerNode As New ExplorerNode
        myExplorerNode.NodeID = NodeID
        myExplorerNode.NodeObject = parentExplorer.getChildNode(NodeID)
        Dim newNode As New DevComponents.AdvTree.Node
        newNode.Text = NodeText
        newNode.Tag = myExplorerNode
        newNode.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
        Dim nodeIcon = GetExplorerIcon(parentExplorer)
        newNode.Image = nodeIcon.Icon
        newNode.ImageExpanded = nodeIcon.SelectedIcon
        Return newNode
    End Function

    ''' <summary>
    ''' Falls back to the generic Explorer icon and returns Nothing only when neither key is
    ''' present.
    ''' </summary>
    Private Function GetExplorerIcon(ByVal nodeExplorer As SoilMate.Data.Explorer) As ExplorerIcon
        If m_explorerIconCollection.ContainsKey(nodeExplorer.GetType().Name) Then
            Return m_explorerIconCollection(nodeExplorer.GetType().Name)
        ElseIf m_explorerIconCollection.ContainsKey(GetType(Explorer).Name) Then
            Return m_explorerIconCollection(GetType(Explorer).Name)
        End If
        Return Nothing
    End Function

#End Region

#End Region

End Class
