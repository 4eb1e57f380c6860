' Builds and drives the main form's explorer views: a navigation pane of AdvTree trees, each
' backed by an Explorer object, and a list view showing the rows of the selected tree node.
' AddNavigationPanel creates one pane button, panel, filter combo and tree per explorer and stores
' a root ExplorerNode in the tree's Tag, which initTree later reads to fill the top level. Each
' tree node's ExplorerNode caches in dt the rows its object returns for the current
' m_explorerFilter, and that one table supplies both the node's child tree nodes and the list
' rows. refreshCurrentViews re-queries expanded nodes, then rebuilds list columns through
' loadListView and renders rows through updateListViewPage, which sorts, filters and pages the
' cached table. m_currentListNode, m_sortColumn, m_sortSequence, m_rowFilter and m_oListPage are
' the shared state linking these steps.
#Region " Imports "

Imports System.Data.SqlClient
Imports SoilMate.Data.App
Imports SoilMate.Data
Imports DevComponents.DotNetBar

#End Region

Partial Public Class form_Main
    Inherits System.Windows.Forms.Form

#Region " Controls "

#End Region

#Region " Member Variables "

#End Region

#Region " Methods "

    ''' <summary>
    ''' Builds one navigation entry for Explorer: a pane button, and a panel holding a filter combo
    ''' docked on top and a tree filling the rest. The tree is registered in m_treeViews and added
    ''' to navigation_Tree, but none of its nodes are created here; initTree fills them later from
    ''' the ExplorerNode stored in the tree's Tag.
    ''' </summary>
    Private Sub AddNavigationPanel(ByVal Name As String, ByVal Explorer As Explorer, Optional ByVal CustomIcon As Bitmap = Nothing, Optional ByVal CreateRootFolder As Boolean = True)

        Dim oNavigationPaneButton As ButtonItem = New ButtonItem()
        Dim oNavigationPanePanel As NavigationPanePanel = New NavigationPanePanel()
        Dim oTreeView As DevComponents.AdvTree.AdvTree = New DevComponents.AdvTree.AdvTree()

        '  Filters
        Dim cboFilter As ComboBox = New ComboBox()

        '  NavigationPanePanel
        With oNavigationPanePanel
            .Controls.Add(oTreeView)
            .Controls.Add(cboFilter)
            ' Moving the tree to the front of the z-order makes WinForms dock it after the
            ' Top-docked combo, so the Fill-docked tree takes only the space left below the combo.
            .Controls.SetChildIndex(oTreeView, 0)
            .Dock = System.Windows.Forms.DockStyle.Fill
            .DockPadding.Left = 1
            .DockPadding.Right = 1
            .DockPadding.Top = 1
            .Name = "NavigationPanePanel_" & Name
            .ParentItem = oNavigationPaneButton
            .Style.Alignment = System.Drawing.StringAlignment.Center
            .Style.BackColor1.ColorSchemePart = eColorSchemePart.PanelBackground
            .Style.BackColor2.ColorSchemePart = eColorSchemePart.PanelBackground2
            .Style.BackgroundImagePosition = eBackgroundImagePosition.Tile
            .Style.Border = eBorderType.SingleLine
            .Style.BorderColor.ColorSchemePart = eColorSchemePart.PanelBorder
            .Style.ForeColor.ColorSchemePart = eColorSchemePart.PanelText
            .Style.GradientAngle = 90
            .StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
            .StyleMouseOver.Alignment = System.Drawing.StringAlignment.Center
        End With

        ' The icon is looked up even when CustomIcon is supplied, but it is only used when
        ' CustomIcon is Nothing.
        Dim oExplorerIcon As ExplorerIcon = GetExplorerIcon(Explorer)

        '  oNavigationPaneButton
        With oNavigationPaneButton
            .ButtonStyle = eButtonStyle.ImageAndText
            .Checked = True
            Dim oImage As Bitmap
            If CustomIcon Is Nothing Then oImage = oExplorerIcon.Icon Else oImage = CustomIcon
            ' Whichever image is chosen is redrawn scaled into a new 16x16 bitmap, so source icons
            ' of any size show at the same button size. The Graphics is disposed once drawing
            ' ends, and the scaled copy, not the source image, becomes the button image.
            Dim bmOriginal As New Bitmap(16, 16)
            Dim grOriginal As Graphics = Graphics.FromImage(bmOriginal)
            grOriginal.DrawImage(oImage, 0, 0, 16, 16)
            grOriginal.Dispose()
            .Image = bmOriginal
            .Name = "ButtonItem_" & Name
            .OptionGroup = "navBar"
            .Style = eDotNetBarStyle.Office2003
            .Text = Name
            .Tooltip = Name
            AddHandler .VisibleChanged, New System.EventHandler(AddressOf Me.button_VisibleChanged)
        End With

        '  cboFilter
        With cboFilter
            .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            .Dock = DockStyle.Top
            .Name = "ComboTreeFilter_" & Name
            ' Every pane's filter combo binds to the same m_treeFilterCollection and shares one
            ' handler. SelectionChangeCommitted fires only for user selections, not for
            ' programmatic ones.
            .DataSource = m_treeFilterCollection
            AddHandler .SelectionChangeCommitted, AddressOf cboTreeFilter_SelectionChangeCommitted
        End With

        '  Create and Populate the root Node
        Dim Folder As Folder
        ' With a root folder, the tree's object is a new Folder whose single child is Explorer
        ' under Name, and Expand is set so initTree opens that root. Without one, Explorer itself
        ' is the root object, its children become the top-level nodes, and nothing is
        ' auto-expanded.
        If CreateRootFolder Then Folder = New Folder("", 0) : Folder.addNode(Name, Explorer) Else Folder = Explorer
        Dim oExplorerNode As ExplorerNode = New ExplorerNode()
        oExplorerNode.NodeID = 0
        oExplorerNode.NodeObject = Folder
        oExplorerNode.Expand = CreateRootFolder
        ' False marks the tree as not yet filled; initTree checks this flag and sets it, so the
        ' top level is loaded only once.
        oExplorerNode.TreeInit = False

        '  ElementStyle
        Dim oElementStyle As ElementStyle = New ElementStyle()
        oElementStyle.Name = "ElementStyle"
        oElementStyle.TextColor = System.Drawing.SystemColors.ControlText


        '  Define the tree drop element style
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

        '  oTreeView
        With oTreeView
            .BackColor = System.Drawing.SystemColors.Window
            .BackgroundStyle.Class = "TreeBorderKey"
            .Dock = System.Windows.Forms.DockStyle.Fill
            .DragDropEnabled = False
            .ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
            .ExpandWidth = 14
            .HotTracking = True
            .LicenseKey = "YOUR-ADVTREE-LICENSE-KEY"
            .Location = New System.Drawing.Point(0, 0)
            .Name = "TreeView_" & Name
            .NodeStyle = oElementStyle
            ' The separator shapes FullPath, which refreshCurrentViews puts into the form title,
            ' e.g. "Title: Root>>Child".
            .PathSeparator = ">>"
            .Size = New System.Drawing.Size(405, 346)
            .Styles.Add(oElementStyle)
            .SuspendPaint = False
            .TabIndex = 22
            .Text = ""
            .TabIndex = 1
            .Dock = DockStyle.Fill
            ' initTree reads this root ExplorerNode back from tree_explorer.Tag, so tree_explorer
            ' must be one of the trees built here.
            .Tag = oExplorerNode
        End With
        contextMenu_Bar.SetContextMenuEx(oTreeView, contextMenu_TreeAction)
        m_treeViews.Add(oTreeView)

        '  Add the components to the NavigationPane
        navigation_Tree.Items.Add(oNavigationPaneButton)
        ' The button goes into the pane's Items and the panel into its Controls; both are added
        ' for the entry to appear with its content.
        navigation_Tree.Controls.Add(oNavigationPanePanel)

    End Sub

#Region " Tree Navigation "

    ''' <summary>
    ''' Refreshes the current tree and list after data or filter changes. Expanded nodes are
    ''' re-queried first, then the selected node is re-queried and rebuilt and the list re-rendered
    ''' from the new table. With no tree or no selection, only the title is reset and the list is
    ''' left as it is.
    ''' </summary>
    Public Sub refreshCurrentViews()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The list menu is reattached in updateListViewPage's Finally, which runs only on the
        ' branch where a node is selected.
        contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)

        '  Refresh the tree
        refreshTreeExpandedNodes()

        If (tree_explorer Is Nothing OrElse tree_explorer.SelectedNode Is Nothing) Then
            Me.Text = m_formTitle
        Else
            Me.Text = m_formTitle & ": " & tree_explorer.SelectedNode.FullPath
            populateTreeNode(tree_explorer.SelectedNode)
            ' List columns are rebuilt only when the selection changed since the last load.
            ' Otherwise refreshListView re-renders rows from the freshly fetched table, keeping
            ' the current sort and row filter. Both statements after Then belong to the
            ' single-line If.
            If (m_currentListNode Is Nothing OrElse tree_explorer.SelectedNode IsNot m_currentListNode) Then m_currentListNode = tree_explorer.SelectedNode : loadListView()
            refreshListView(False)
            ' Repopulating can shift nodes, so the selected node is scrolled back into view.
            tree_explorer.SelectedNode.EnsureVisible()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the global g_DotNetBarStyle and g_ThemeAware settings onto the action menu bar; call
    ''' it after those globals change.
    ''' </summary>
    Public Sub refreshStyleThemeAware()

        dotnetbar_ActionMenu.Style = g_DotNetBarStyle
        dotnetbar_ActionMenu.ThemeAware = g_ThemeAware

    End Sub

#End Region

#Region " Tree Population "

    ''' <summary>
    ''' Fills tree_explorer's top level once from the ExplorerNode in its Tag, using the tag's
    ''' NodeObject as the parent explorer for each child. If no data table could be fetched,
    ''' TreeInit stays False and the next call retries. Later calls only select the first node when
    ''' nothing is selected. The first node is selected and, when Expand is set (as for
    ''' AddNavigationPanel's Folder root), expanded.
    ''' </summary>
    Private Sub initTree()

        Dim explorerNode As ExplorerNode = CType(tree_explorer.Tag, ExplorerNode)
        If explorerNode.TreeInit = False Then
            Dim oTreeItems As List(Of TreeItem) = Nothing
            Dim oTreeItemIDs As Dictionary(Of Integer, TreeItem) = Nothing
            If getTreeNodes(explorerNode, oTreeItems, oTreeItemIDs) Then
                For Each oTreeItem As TreeItem In oTreeItems
                    tree_explorer.Nodes.Add(populateTreeNodeNewNode(oTreeItem.ID, oTreeItem.Text, explorerNode.NodeObject))
                Next
                If tree_explorer.Nodes.Count > 0 Then
                    tree_explorer.SelectedNode = tree_explorer.Nodes(0)
                    If explorerNode.Expand Then tree_explorer.SelectedNode.Expand()
                End If
                explorerNode.TreeInit = True
            End If
        Else
            If tree_explorer.SelectedNode Is Nothing AndAlso tree_explorer.Nodes.Count > 0 Then tree_explorer.SelectedNode = tree_explorer.Nodes(0)
        End If

        ' Lets pending paint and selection events run before the caller continues.
        Application.DoEvents()

    End Sub

    Private Sub refreshTreeExpandedNodes()

        If tree_explorer Is Nothing Then Exit Sub
        refreshTreeExpandedNodes(tree_explorer.Nodes)

    End Sub

    ''' <summary>
    ''' Walks the tree depth-first. Each expanded node is rebuilt before its children are visited,
    ''' so children that disappeared are removed rather than recursed into. Collapsed nodes keep
    ''' their children and cached table, except the selected node, whose table is re-fetched so the
    ''' list shows current rows.
    ''' </summary>
    Private Sub refreshTreeExpandedNodes(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection)

        If NodeCollection Is Nothing Then Exit Sub
        For Each oTreeNode As DevComponents.AdvTree.Node In NodeCollection
            If oTreeNode.Expanded Then
                populateTreeNode(oTreeNode)
                refreshTreeExpandedNodes(oTreeNode.Nodes)
            ElseIf oTreeNode Is tree_explorer.SelectedNode Then
                '  Do not expand but refresh the data
                refreshDataTable(oTreeNode)
            End If
        Next

    End Sub

    Private Sub refreshDataTable(ByVal parentNode As DevComponents.AdvTree.Node)

        If parentNode Is Nothing Then Exit Sub

        Dim ExplorerNode As ExplorerNode = CType(parentNode.Tag, ExplorerNode)
        refreshDataTable(ExplorerNode)

    End Sub

    ''' <summary>
    ''' Fetches the node's rows for the current m_explorerFilter into ExplorerNode.dt, the cache
    ''' read by getTreeNodes and updateListViewPage. A Nothing result is shown in a message box with
    ''' the object's LastError and stays in dt, which makes those callers stop. A node with no
    ''' NodeObject keeps its previous dt.
    ''' </summary>
    Private Sub refreshDataTable(ByVal ExplorerNode As ExplorerNode)

        If ExplorerNode Is Nothing Then Exit Sub
        If ExplorerNode.NodeObject Is Nothing = False Then
            ExplorerNode.dt = ExplorerNode.NodeObject.getListRows(m_explorerFilter)
            If ExplorerNode.dt Is Nothing Then MsgBox("Unable to display tree node for object " & ExplorerNode.NodeObject.GetType.ToString & vbCrLf & "Error: " & ExplorerNode.NodeObject.LastError)
        End If

    End Sub

    ''' <summary>
    ''' Skips nodes without an ExplorerNode tag, and suspends tree layout while the children are
    ''' being changed.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)

        If parentNode.Tag Is Nothing Then Exit Sub

        '  Get the data for the node's children
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        tree_explorer.SuspendLayout()
        refreshDataTable(parentNode)
        populateTreeNodes(parentNode)
        tree_explorer.ResumeLayout()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Merges the node's current rows into its existing child nodes instead of rebuilding them, so
    ''' surviving nodes keep their expansion and children. Example: existing children have IDs 5 and
    ''' 7, and the rows give 7 then 9. Node 5 is removed, node 7 is flagged Exists and kept, and
    ''' item 9 (Index 1) is appended because only one node remains.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)

        '  Exit if nothing to process
        Dim oExplorerNode As ExplorerNode = CType(parentNode.Tag, ExplorerNode)
        If oExplorerNode Is Nothing Then Exit Sub

        '  Get the Tree items
        Dim parentNodeCollection As DevComponents.AdvTree.NodeCollection = parentNode.Nodes
        Dim oTreeItems As List(Of TreeItem) = Nothing
        Dim oTreeItemIDs As Dictionary(Of Integer, TreeItem) = Nothing
        If getTreeNodes(oExplorerNode, oTreeItems, oTreeItemIDs) = False Then Exit Sub

        '  Loop through all of the existing Tree nodes checking if nodes still exist, if not delete them
        Dim oTreeItem As TreeItem
        Dim nodeID As Integer
        ' The scan runs backwards so that RemoveAt does not shift the nodes still to be visited.
        Dim i As Integer = parentNodeCollection.Count - 1
        Dim oTreeNode As DevComponents.AdvTree.Node
        Dim oExpNode As ExplorerNode
        Do While i >= 0
            oTreeNode = parentNodeCollection.Item(i)
            ' Child nodes without a tag are neither matched nor removed.
            If oTreeNode.Tag Is Nothing = False Then
                oExpNode = CType(oTreeNode.Tag, ExplorerNode)
                nodeID = oExpNode.NodeID
                If oTreeItemIDs.ContainsKey(nodeID) Then
                    '  Node still exists
                    oTreeItem = oTreeItemIDs.Item(nodeID)
                    oTreeItem.Exists = True
                    ' Text is assigned only when it differs, so an unchanged node is not touched.
                    If oTreeNode.Text <> oTreeItem.Text Then oTreeNode.Text = oTreeItem.Text
                Else
                    '  Node no longer exists
                    oTreeNode.Tag = Nothing
                    parentNodeCollection.RemoveAt(i)
                End If
            End If
            i -= 1
        Loop
        For Each oTreeItem In oTreeItems
            If oTreeItem.Exists = False Then
                '  Add new node
                If oTreeItem.Index >= parentNodeCollection.Count Then parentNodeCollection.Add(populateTreeNodeNewNode(oTreeItem.ID, oTreeItem.Text, oExplorerNode.NodeObject)) Else parentNodeCollection.Insert(oTreeItem.Index, populateTreeNodeNewNode(oTreeItem.ID, oTreeItem.Text, oExplorerNode.NodeObject))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Re-fetches the node's rows and turns them into TreeItems in row order, one per distinct
    ''' value in the getColumnID column. A later row that repeats an ID is ignored and does not
    ''' advance the index: IDs 3, 3, 8 give (3, index 0) and (8, index 1). Returns False, with both
    ''' collections empty, when no table was fetched.
    ''' </summary>
    Private Function getTreeNodes(ByVal ExplorerNode As ExplorerNode, ByRef TreeItemCollection As List(Of TreeItem), ByRef TreeItemIDCollection As Dictionary(Of Integer, TreeItem)) As Boolean

        TreeItemCollection = New List(Of TreeItem)
        TreeItemIDCollection = New Dictionary(Of Integer, TreeItem)

        refreshDataTable(ExplorerNode)
        If ExplorerNode.dt Is Nothing = True Then Return False

        Dim i As Integer = 0
        For Each dr As DataRow In ExplorerNode.dt.Rows
            ' Unlike the name below, the ID cell is read outside the Try, so a value that cannot
            ' convert to Long raises out of this method.
            Dim ID As Long = CType(dr.Item(ExplorerNode.NodeObject.getColumnID), Long)
            If TreeItemIDCollection.ContainsKey(ID) = False Then
                Dim sName As String
                Try
                    ' Appending "" turns a DBNull name into an empty string. A name column that
                    ' cannot be read produces an "Error: column(type)" label instead of failing.
                    sName = (dr.Item(ExplorerNode.NodeObject.getColumnName) & "")
                Catch ex As Exception
                    sName = "Error: " & ExplorerNode.NodeObject.getColumnName & "(" & ExplorerNode.NodeObject.GetType.ToString & ")"
                End Try
                Dim oTreeItem As TreeItem = New TreeItem(ID, sName, i)
                TreeItemCollection.Add(oTreeItem)
                TreeItemIDCollection.Add(ID, oTreeItem)
                i += 1
            End If
        Next  'dr

        Return True

    End Function

    ''' <summary>
    ''' Builds a child tree node whose ExplorerNode holds the row ID and the object that the parent
    ''' explorer's getChildNode returns for that ID; that object later supplies this node's own
    ''' children and list rows. The expand button is always shown, so a node can be expanded before
    ''' it is known whether it has children. Icons follow the parent explorer's type.
    ''' </summary>
    Private Function populateTreeNodeNewNode(ByVal NodeID As Long, ByVal NodeText As String, ByVal explorer As Explorer) As DevComponents.AdvTree.Node

        '  Explorer Node
        Dim oExplorerNode As ExplorerNode = New ExplorerNode()
        oExplorerNode.NodeID = NodeID
        oExplorerNode.NodeObject = explorer.getChildNode(NodeID)

        '  Tree Node
        Dim oTreeNode As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node()
        oTreeNode.Text = NodeText
        oTreeNode.Tag = oExplorerNode
        oTreeNode.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
        Dim oExplorerIcon As ExplorerIcon = GetExplorerIcon(explorer)
        oTreeNode.Image = oExplorerIcon.Icon
        oTreeNode.ImageExpanded = oExplorerIcon.SelectedIcon

        Return oTreeNode

    End Function

    ''' <summary>
    ''' Looks up an icon by the explorer's runtime type name first, then by the base Explorer type
    ''' name as a default, and returns Nothing when neither is registered.
    ''' </summary>
    Private Function GetExplorerIcon(ByVal explorer As Explorer) As ExplorerIcon

        If m_explorerIconCollection.ContainsKey(explorer.GetType.Name) Then
            Return m_explorerIconCollection.Item(explorer.GetType.Name)
        ElseIf m_explorerIconCollection.ContainsKey(GetType(Explorer).Name) Then
            Return m_explorerIconCollection.Item(GetType(Explorer).Name)
        End If

        Return Nothing

    End Function

#End Region

#Region " List Navigation "

    ''' <summary>
    ''' Clears the list and rebuilds its columns for m_currentListNode without adding rows;
    ''' refreshListView does that afterwards. Sort column, sort order and row filter are reset, so
    ''' each newly selected node starts unsorted and unfiltered. The status label shows NodeName
    ''' plus "s", e.g. "Sample" becomes "Samples".
    ''' </summary>
    Private Sub loadListView()

        Application.DoEvents()

        contextMenu_Bar.SetContextMenuEx(Me.list_Explorer, Nothing)
        list_Explorer.Clear()

        If m_currentListNode Is Nothing Then Exit Sub

        Dim explorerNode As ExplorerNode = CType(m_currentListNode.Tag, ExplorerNode)
        If explorerNode Is Nothing Then
            Me.label_Status.Text = ""
            Exit Sub
        End If
        ' A node without its own object, such as a leaf, shows its parent's list.
        If explorerNode.NodeObject Is Nothing Then explorerNode = CType(m_currentListNode.Parent.Tag, ExplorerNode)
        If explorerNode Is Nothing Then
            Me.label_Status.Text = ""
            Exit Sub
        End If

        Me.label_Status.Text = explorerNode.NodeObject.NodeName & "s"

        Dim oCols As ExplorerListColumnCollection = explorerNode.NodeObject.getListRowsColumns()
        fltExplorer.ExplorerListColumnCollection = oCols
        ' fltExplorer has already received the collection, even if it is Nothing. When it is
        ' Nothing, the method exits before the sort and filter state is reset.
        If oCols Is Nothing = True Then MsgBox("Explorer columns not defined for object " & explorerNode.NodeObject.GetType.ToString) : Exit Sub

        m_sortColumn = ""
        m_sortSequence = SortSequences.ASC
        m_rowFilter = ""

        '  Build the columns
        For Each oCol As ExplorerListColumn In oCols
            Me.list_Explorer.Columns.Add(oCol.Caption, oCol.Width, oCol.Alignment)
        Next

    End Sub

    ''' <summary>
    ''' Choosing the current sort column again toggles its order; a different column starts
    ''' ascending. Example: "Name" twice gives Name ASC, then Name DESC. The refresh rebuilds the
    ''' paging, so the list returns to the first page.
    ''' </summary>
    Private Sub setSort(ByVal SortColumn As String)

        If m_sortColumn = SortColumn Then
            If m_sortSequence = SortSequences.ASC Then m_sortSequence = SortSequences.DESC Else m_sortSequence = SortSequences.ASC
        Else
            m_sortColumn = SortColumn
            m_sortSequence = SortSequences.ASC
        End If

        refreshListView(True)

    End Sub

    ''' <summary>
    ''' RowFilter is a DataView filter expression, applied by updateListViewPage on the next render.
    ''' </summary>
    Private Sub setRowFilter(ByVal RowFilter As String)

        m_rowFilter = RowFilter
        list_Explorer.Items.Clear()
        refreshListView(True)

    End Sub

    ''' <summary>
    ''' updateListViewPage is called with False, which recreates the page state, so any refresh
    ''' through here restarts at the first page.
    ''' </summary>
    Private Sub refreshListView(ByVal bClearList As Boolean)

        If bClearList Then
            Me.list_Explorer.Items.Clear()
        End If

        updateListViewPage(False)

    End Sub

    ''' <summary>
    ''' Puts the DataRow at list position row, matching existing items by the ID in the NodeKeyName
    ''' column. It scans forward from row for an item tagged with the same ID. If it finds one, it
    ''' removes the items in between and updates only the changed cells. If it finds none, or row is
    ''' past the end, it inserts or appends a new item. RTF columns are shown as plain text through
    ''' m_rtbConvert, and unreadable cells show "#Error".
    ''' </summary>
    Private Sub updateListItem(ByVal explorerNode As ExplorerNode, ByVal row As Integer, ByVal dr As DataRow, ByVal explorerListColumnCollection As ExplorerListColumnCollection)

        Dim oListItem As ListViewItem = Nothing
        Dim oListItemData As ExplorerNode = Nothing
        Dim bInsertMode As Boolean = False

        Dim olistCol As ExplorerListColumn
        Dim bAdd As Boolean
        Dim ID As Long = CType(dr(explorerNode.NodeObject.NodeKeyName), Long)

        If row < Me.list_Explorer.Items.Count Then

            '  Attempt to find the item in the list
            Dim i As Integer = row
            Do While i < Me.list_Explorer.Items.Count
                oListItem = Me.list_Explorer.Items(i)
                oListItemData = CType(oListItem.Tag, ExplorerNode)
                If oListItemData.NodeID = ID Then
                    '  Reorder the entry in the list
                    Exit Do
                End If
                oListItemData = Nothing
                i += 1
            Loop

            If oListItemData Is Nothing Then
                '  Cannot find the row in order, need to do a simple insert
                bInsertMode = True
            Else
                '  Move the listItem
                While i <> row
                    Me.list_Explorer.Items.RemoveAt(row)
                    i -= 1
                End While
                '  Update the values
                For Each olistCol In explorerListColumnCollection
                    Dim sVal As String
                    Try
                        sVal = (dr.Item(olistCol.Column) & "")
                        If olistCol.FilterColumnType = FilterColumnTypes.RTF Then
                            m_rtbConvert.Rtf = sVal
                            sVal = m_rtbConvert.Text
                        End If
                    Catch
                        sVal = "#Error"
                    End Try
                    ' The subitem index is the column's position in the collection; subitem 0 is
                    ' the item's own text.
                    Dim oSubItem = oListItem.SubItems(explorerListColumnCollection.IndexOf(olistCol))
                    If oSubItem.Text <> sVal Then oSubItem.Text = sVal
                Next
                Exit Sub
            End If

        End If

        oListItemData = New ExplorerNode()
        oListItemData.NodeID = ID
        oListItemData.NodeObject = explorerNode.NodeObject
        For Each olistCol In explorerListColumnCollection
            ' The first column becomes the item text. Unlike the other columns, it is read outside
            ' the Try and without RTF conversion.
            If explorerListColumnCollection.IndexOf(olistCol) = 0 Then
                If bInsertMode Then
                    oListItem = Me.list_Explorer.Items.Insert(row, (dr.Item(olistCol.Column) & ""))
                Else
                    oListItem = Me.list_Explorer.Items.Add((dr.Item(olistCol.Column) & ""))
                End If
                ' The tag stores the row ID that the forward scan above matches on, plus the
                ' list's object.
                oListItem.Tag = oListItemData
            Else
                Dim sVal As String
                Try
                    sVal = (dr.Item(olistCol.Column) & "")
                    If olistCol.FilterColumnType = FilterColumnTypes.RTF Then
                        m_rtbConvert.Rtf = sVal
                        sVal = m_rtbConvert.Text
                    End If
                Catch
                    sVal = "#Error"
                End Try
                oListItem.SubItems.Add(sVal)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads the page number from the selected ComboBoxItem's Value and re-renders only when it
    ''' differs from the current page. It passes True so that the existing page state is kept. A
    ''' parse failure or any other error is swallowed, and the list is left unchanged.
    ''' </summary>
    Private Sub cboListPage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboListPage.SelectedIndexChanged

        If m_oListPage Is Nothing = False Then
            Try
                Dim Page As UInteger = UInteger.Parse(cboListPage.SelectedItem.Value)
                If Page <> m_oListPage.CurrentPage Then
                    m_oListPage.CurrentPage = Page
                    updateListViewPage(True)
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Renders one page of the current node's cached dt without re-querying it. The sort becomes
    ''' "Column ASC" or "Column DESC", e.g. "Name DESC", and m_rowFilter is applied. When
    ''' bUpdatePage is False or no page state exists yet, a fresh ListPage of 500 rows per page is
    ''' built. The page combo is hidden for a single page and refilled otherwise.
    ''' </summary>
    Private Sub updateListViewPage(ByVal bUpdatePage As Boolean)

        Try

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)

            If m_currentListNode Is Nothing OrElse m_currentListNode.Tag Is Nothing Then Exit Sub
            Dim oListItemData As ExplorerNode = CType(m_currentListNode.Tag, ExplorerNode)
            ' Same leaf-to-parent fallback as loadListView, so both show the same object's rows.
            If oListItemData.NodeObject Is Nothing Then oListItemData = CType(m_currentListNode.Parent.Tag, ExplorerNode)
            If oListItemData Is Nothing OrElse oListItemData.dt Is Nothing Then Me.label_Status.Text = "" : Exit Sub

            Dim oExplorerListColumnCollection As ExplorerListColumnCollection = oListItemData.NodeObject.getListRowsColumns()
            Dim oDataView As System.Data.DataView = New System.Data.DataView(oListItemData.dt)
            If m_sortColumn = "" Then
                oDataView.Sort = ""
            Else
                oDataView.Sort = m_sortColumn & " " & m_sortSequence.ToString
            End If
            oDataView.RowFilter = m_rowFilter
            If m_explorerFilter.ExplorerFilterType = ExplorerFilterTypes.WorkRequired Then
                ' Under the WorkRequired filter, "Matched Lab Test" lists replace the user's row
                ' filter with this expression rather than combining the two.
                If oListItemData.NodeObject.NodeName = "Matched Lab Test" Then oDataView.RowFilter = "RecommendationCount IS NULL"
            End If
            Me.list_Explorer.BeginUpdate()
            Try

            '  Set the paging
            Dim itmCount As Integer = oDataView.Count - 1
            If m_oListPage Is Nothing OrElse bUpdatePage = False Then
                m_oListPage = New ListPage(oDataView.Count, 500)
                If m_oListPage.TotalPage = 1 Then
                    spcListTop.Panel2Collapsed = True
                Else
                    spcListTop.Panel2Collapsed = False
                    cboListPage.Items.Clear()
                    For P As Integer = 1 To m_oListPage.TotalPage
                        cboListPage.Items.Add(New ComboBoxItem(P, "Page " & P))
                    Next
                    cboListPage.SelectedIndex = 0  '  This will fire off a new load
                End If
            End If

            '  Update the records
            list_Explorer.Items.Clear()
            ' CurrentRecordsFrom and CurrentRecordsTo are used as 1-based inclusive bounds,
            ' converted here to 0-based DataView indexes.
            Dim RecordFrom As Integer = m_oListPage.CurrentRecordsFrom - 1
            Dim RecordsTo As Integer = m_oListPage.CurrentRecordsTo - 1
            Dim dr As DataRow
            For row As Integer = RecordFrom To RecordsTo
                dr = oDataView(row).Row
                updateListItem(oListItemData, row, dr, oExplorerListColumnCollection)
            Next
            Finally
                ' EndUpdate sits in its own Finally so the list resumes drawing even if a row
                ' fails.
                list_Explorer.EndUpdate()
            End Try

            ' Example: NodeName "Sample" with 2 rows over 3 pages gives "Samples - 2 items listed
            ' (page 1/3)". Only counts above one get the plural, so 0 rows reads "0 item".
            Dim Status As String = oListItemData.NodeObject.NodeName & "s - " & oDataView.Count & " item"
            If oDataView.Count > 1 Then Status &= "s"
            Status &= " listed"
            If m_oListPage.TotalPage > 1 Then Status &= " (page " & m_oListPage.CurrentPage & "/" & m_oListPage.TotalPage & ")"
            Me.label_Status.Text = Status

        Finally
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Reattaching the menu in Finally restores it on every exit path, including the early
            ' Exit Subs above.
            contextMenu_Bar.SetContextMenuEx(list_Explorer, contextMenu_ListAction)
        End Try

    End Sub

#End Region

#End Region

End Class
