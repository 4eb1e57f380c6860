' Builds the explorer side of the ribbon form: navigation panes that each hold a lazily loaded
' tree of explorer objects, and a paged list view showing the rows of the selected node. Each
' AdvTree node's Tag is an ExplorerNode whose dt field caches the DataTable returned by
' getListRows for the current m_explorerFilter. Tree refreshes compare existing child nodes with
' freshly queried rows instead of rebuilding them. refreshCurrentViews walks the expanded nodes,
' reloads list columns when the selection changes, and redraws the current page. Sort, row filter
' and paging live in shared fields that loadListView resets and updateListViewPage reads.
Imports SoilMate.Data
Imports rpt = DataDynamics.ActiveReports
Imports pReport = SoilMate.Reports
Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Support Procedures"
    ''' <summary>
    ''' Builds one navigation pane: a button in navigation_Tree, and a panel holding a filter combo
    ''' above an AdvTree. The tree's Tag carries a root ExplorerNode that initTree loads later. With
    ''' CreateRootFolder True, the explorer is wrapped as the single named child of a new Folder, so
    ''' the tree shows one top node that opens on load. With False, the explorer itself is the root
    ''' and its first node is not expanded.
    ''' </summary>
    Private Sub AddNavigationPanel(ByVal Name As String, ByVal Explorer As Explorer, Optional ByVal CustomIcon As Bitmap = Nothing, Optional ByVal CreateRootFolder As Boolean = True)
        'Create new button
        Dim newButton As New DevComponents.DotNetBar.ButtonItem
        Dim newPanel As New DevComponents.DotNetBar.NavigationPanePanel
        Dim newTree As New DevComponents.AdvTree.AdvTree
        Dim newFilter As New ComboBox
        With newPanel
            .Controls.Add(newTree)
            .Controls.Add(newFilter)
            ' Moving the tree to z-order index 0 makes it dock last, so the Top-docked filter
            ' combo claims its strip first and the Fill-docked tree takes the remaining space.
            .Controls.SetChildIndex(newTree, 0)
            .Dock = System.Windows.Forms.DockStyle.Fill
            .DockPadding.Left = 1
            .DockPadding.Right = 1
            .DockPadding.Top = 1
            .Name = "NavigationPanePanel_" & Name
            .ParentItem = newButton
            .Style.Alignment = System.Drawing.StringAlignment.Center
            .Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
            .Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
            .Style.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
            .Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
            .Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
            .Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
            .Style.GradientAngle = 90
            .StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
            .StyleMouseOver.Alignment = System.Drawing.StringAlignment.Center
        End With

        'Get the requested icon
        Dim explorericon As ExplorerIcon = GetExplorerIcon(Explorer)
        With newButton
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            .Checked = True
            Dim iconBitmap As Bitmap
            ' A supplied CustomIcon overrides the icon registered for the explorer's type.
            If CustomIcon Is Nothing Then
                iconBitmap = explorericon.Icon
            Else
                iconBitmap = CustomIcon
            End If
            'Ensure rebuild of the icon
            Dim bm As New Bitmap(16, 16)
            Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bm)
            ' Drawing into a fresh 16x16 bitmap scales the source to 16x16, whatever its original
            ' size.
            g.DrawImage(iconBitmap, 0, 0, 16, 16)
            .Image = bm
            .Name = "ButtonItem_" & Name
            ' Shares the "navBar" option group with every other pane button created here.
            .OptionGroup = "navBar"
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
            .Text = Name
            .Tooltip = Name
            AddHandler .VisibleChanged, AddressOf button_VisibleChanged
        End With
        With newFilter
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Dock = DockStyle.Top
            .Name = "ComboTreeFilter_" & Name
            ' Every pane's filter combo binds to the same m_treeFilterCollection, so all panes
            ' offer the same filter choices.
            .DataSource = m_treeFilterCollection
            AddHandler .SelectionChangeCommitted, AddressOf cboTreeFilter_SelectionChangeCommitted
        End With
        'Create a new root node
        Dim rootFolder As Folder
        If CreateRootFolder Then
            ' The wrapper folder gets ID 0, and addNode attaches the explorer under the pane's
            ' name.
            rootFolder = New Folder("", 0)
            'Add a new node to represent a list
            rootFolder.addNode(Name, Explorer)
        Else
            rootFolder = Explorer
        End If
        'Create new root node
        Dim rootNode As New ExplorerNode
        rootNode.NodeID = 0
        rootNode.NodeObject = rootFolder
        ' initTree reads Expand to decide whether to open the first top node, so only wrapped
        ' roots start expanded.
        rootNode.Expand = CreateRootFolder
        ' A False TreeInit defers the database load until initTree first runs for this tree.
        rootNode.TreeInit = False
        Dim ee1 As New DevComponents.DotNetBar.ElementStyle
        ee1.Name = "ElementStyle"
        ee1.TextColor = System.Drawing.SystemColors.ControlText

        ' m_treeDropElementStyle is a shared field, so each added pane reassigns it with the same
        ' values.
        m_treeDropElementStyle.BackColor = System.Drawing.Color.White
        m_treeDropElementStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(240, Byte), Integer))
        m_treeDropElementStyle.BackColorGradientAngle = 90
        m_treeDropElementStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderColor = System.Drawing.Color.DarkGray
        m_treeDropElementStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        m_treeDropElementStyle.CornerDiameter = 4
        m_treeDropElementStyle.Name = "TreeDropElementStyle"
        m_treeDropElementStyle.TextColor = System.Drawing.Color.Black

        With newTree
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
            .NodeStyle = ee1
            .PathSeparator = ">>"
            .Size = New System.Drawing.Size(405, 346)
            .Styles.Add(ee1)
            .SuspendPaint = False
            .TabIndex = 22
            .Text = ""

            .TabIndex = 1
            .Dock = DockStyle.Fill
            ' initTree reads this root ExplorerNode back from tree_explorer.Tag.
            .Tag = rootNode
        End With
        contextMenu_Bar.SetContextMenuEx(newTree, contextMenu_TreeAction)
        'add new tree to the collection
        m_treeViews.Add(newTree)
        'add button to collection of ribbon buttons
        Me.navigation_Tree.Items.Add(newButton)
        Me.navigation_Tree.Controls.Add(newPanel)
    End Sub
    ''' <summary>
    ''' Re-syncs the whole explorer with the data: it repopulates expanded tree nodes, updates the
    ''' title to the selected node's path, reloads list columns only when the selected node changed,
    ''' and then redraws the list page.
    ''' </summary>
    Public Sub refreshCurrentViews()
        Cursor.Current = Cursors.WaitCursor

        'Reset the list context menu
        Me.contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)

        'Sets the currently expanded nodes
        refreshTreeExpandedNodes()

        'Update the selected list view node
        If tree_explorer Is Nothing OrElse tree_explorer.SelectedNode Is Nothing Then
            Me.Text = m_formTitle
        Else
            Me.Text = m_formTitle & ": " & tree_explorer.SelectedNode.FullPath
            'Ensure the tree node is populated
            populateTreeNode(tree_explorer.SelectedNode)
            'this is the menu selected, so go here
            If Not m_currentListNode Is Nothing AndAlso tree_explorer.SelectedNode Is m_currentListNode Then
                'Do nothing, as the correct node is already selected
            Else
                ' Columns, sort and row filter are reset only when the selection moves to a
                ' different node; otherwise the user's sort and filter survive the refresh.
                m_currentListNode = tree_explorer.SelectedNode
                loadListView()
            End If
            'Populate the list view
            refreshListView(False)
            ' refreshListView(False) rebuilds the paging from scratch, so the list is redrawn from
            ' its first page.
            tree_explorer.SelectedNode.EnsureVisible()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' On the first call for a tree, it loads the top-level nodes from the root ExplorerNode's rows
    ''' and selects the first one. On later calls it only makes sure some node is selected.
    ''' </summary>
    Private Sub initTree()
        Dim selectedNode As ExplorerNode = tree_explorer.Tag
        If Not selectedNode.TreeInit Then
            Dim TreeItemCollection As List(Of TreeItem) = Nothing
            Dim TreeItemIDCollection As Dictionary(Of Integer, TreeItem) = Nothing
            ' getTreeNodes fails when the query returned no table; TreeInit then stays False, so
            ' the next call tries the load again.
            If Not getTreeNodes(selectedNode, TreeItemCollection, TreeItemIDCollection) Then
                'Error in object loading the tree node
                Exit Sub
            End If
            'Add the object to the tree
            For Each treeItem As TreeItem In TreeItemCollection
                ' Each top node's ExplorerNode gets its NodeObject from the root object's
                ' getChildNode(ID).
                tree_explorer.Nodes.Add(populateTreeNodeNewNode(treeItem.ID, treeItem.Text, selectedNode.NodeObject))
            Next
            If tree_explorer.Nodes.Count > 0 Then
                'Set the selected node
                tree_explorer.SelectedNode = tree_explorer.Nodes.Item(0)
                'Expand the first node
                If selectedNode.Expand Then tree_explorer.SelectedNode.Expand()
            End If
            selectedNode.TreeInit = True
        Else
            If tree_explorer.SelectedNode Is Nothing AndAlso tree_explorer.Nodes.Count > 0 Then tree_explorer.SelectedNode = tree_explorer.Nodes.Item(0)
        End If
        Application.DoEvents()
    End Sub
    Private Sub refreshTreeExpandedNodes()
        If tree_explorer Is Nothing Then Exit Sub
        refreshTreeExpandedNodes(tree_explorer.Nodes)
    End Sub
    ''' <summary>
    ''' Recurses only through expanded nodes, so collapsed subtrees keep their old children. A
    ''' collapsed node that is selected still has its dt reloaded, so the list view reflects current
    ''' rows.
    ''' </summary>
    Private Sub refreshTreeExpandedNodes(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection)
        If NodeCollection Is Nothing Then Exit Sub
        For Each oNode As DevComponents.AdvTree.Node In NodeCollection
            If oNode.Expanded Then
                'update and populate this node if it has been expanded
                populateTreeNode(oNode)
                'Call sub nodes
                refreshTreeExpandedNodes(oNode.Nodes)
            Else
                'if the selected node (but still not expanded)
                If oNode Is tree_explorer.SelectedNode Then
                    refreshDataTable(oNode)
                Else
                    'do nothing else
                End If
            End If
        Next
    End Sub

    Private Sub refreshDataTable(ByVal parentNode As DevComponents.AdvTree.Node)
        If parentNode Is Nothing Then Exit Sub
        refreshDataTable(CType(parentNode.Tag, ExplorerNode))
    End Sub
    ''' <summary>
    ''' Re-runs getListRows with the current m_explorerFilter and stores the result in dt. When that
    ''' returns Nothing, dt becomes Nothing and the object's LastError is shown; callers treat a
    ''' Nothing dt as "nothing to show".
    ''' </summary>
    Private Sub refreshDataTable(ByVal ExplorerNode As ExplorerNode)
        If ExplorerNode Is Nothing Then Exit Sub

        If Not ExplorerNode.NodeObject Is Nothing Then
            ExplorerNode.dt = ExplorerNode.NodeObject.getListRows(m_explorerFilter)
            If ExplorerNode.dt Is Nothing Then
                MsgBox("Unable to display tree node for object " & ExplorerNode.NodeObject.GetType.ToString & vbNewLine & "Error: " & ExplorerNode.NodeObject.LastError)
            End If
        End If
    End Sub
    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)
        ' Nodes removed by populateTreeNodes have their Tag cleared, so a stale node reference is
        ' ignored here.
        If parentNode.Tag Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        ' Layout is suspended while children are removed and inserted, so the tree lays out once
        ' at the end.
        tree_explorer.SuspendLayout()

        refreshDataTable(parentNode)
        Call populateTreeNodes(parentNode)

        tree_explorer.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reconciles parentNode's children with the query result instead of rebuilding them, keeping
    ''' existing node objects and their expansion. Example: children with IDs 3, 5, 7 and a query
    ''' returning 5, 9. The backward pass removes 7 and 3, keeps 5 (updating its text), and marks
    ''' item 5 as Exists. The forward pass then sees that index 1 is not below the count of 1, so it
    ''' appends 9, giving 5, 9.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)
        Dim explorerNode As ExplorerNode = parentNode.Tag
        If explorerNode Is Nothing Then Exit Sub
        Dim nc As DevComponents.AdvTree.NodeCollection = parentNode.Nodes
        Dim TreeItemCollection As List(Of TreeItem) = Nothing
        Dim TreeItemIDCollection As Dictionary(Of Integer, TreeItem) = Nothing
        If Not getTreeNodes(explorerNode, TreeItemCollection, TreeItemIDCollection) Then Exit Sub
        Dim data As TreeItem
        Dim nodeID As Integer
        'Remove all nodes that are not in the database
        For nodeIndex As Integer = nc.Count - 1 To 0 Step -1
            Dim oNodeTree As DevComponents.AdvTree.Node = nc(nodeIndex)
            If Not (oNodeTree.Tag Is Nothing) Then
                Dim explorerCurrentNode As ExplorerNode = CType(oNodeTree.Tag, ExplorerNode)
                nodeID = explorerCurrentNode.NodeID
                If TreeItemIDCollection.ContainsKey(nodeID) Then
                    data = TreeItemIDCollection(nodeID)
                    ' Exists marks the fresh TreeItem as already present in the tree, so the
                    ' second loop does not add it again.
                    data.Exists = True
                    If oNodeTree.Text <> data.Text Then oNodeTree.Text = data.Text
                Else
                    ' The Tag is cleared before removal, so any holder of this node sees it as
                    ' detached.
                    oNodeTree.Tag = Nothing
                    nc.RemoveAt(nodeIndex)
                End If
            End If
        Next
        For Each data In TreeItemCollection
            If Not data.Exists Then
                ' Inserting at the query position keeps the row order when the surviving nodes are
                ' already in that order; positions past the end are appended.
                If data.Index < nc.Count Then
                    nc.Insert(data.Index, populateTreeNodeNewNode(data.ID, data.Text, explorerNode.NodeObject))
                Else
                    nc.Add(populateTreeNodeNewNode(data.ID, data.Text, explorerNode.NodeObject))
                End If
            End If
        Next data
    End Sub

    ''' <summary>
    ''' Returns False only when no DataTable could be loaded. Otherwise it fills an ordered list and
    ''' an ID lookup of unique rows, and each item's Index is its position among the unique rows.
    ''' </summary>
    Private Function getTreeNodes(ByVal ExplorerNode As ExplorerNode, ByRef TreeItemCollection As List(Of TreeItem), _
                       ByRef TreeItemIDCollection As Dictionary(Of Integer, TreeItem)) As Boolean
        TreeItemCollection = New List(Of TreeItem)
        TreeItemIDCollection = New Dictionary(Of Integer, TreeItem)
        refreshDataTable(ExplorerNode)
        'No records found
        If ExplorerNode.dt Is Nothing Then Return False
        Dim index As Integer = 0
        For Each oRow As DataRow In ExplorerNode.dt.Rows
            ' The tree key comes from the column named by getColumnID.
            Dim nodeID As Long = oRow.Item(ExplorerNode.NodeObject.getColumnID())
            'The datatable should not have more than a single row with the same node key
            Dim oData As TreeItem
            ' When IDs repeat, the first row wins, and the index is not advanced for the
            ' duplicates.
            If Not TreeItemIDCollection.ContainsKey(nodeID) Then
                Dim text As String
                Try
                    ' Appending "" turns the cell into a string; a missing or unreadable column
                    ' yields an "Error: column(type)" label instead of failing the whole load.
                    text = oRow.Item(ExplorerNode.NodeObject.getColumnName()) & ""
                Catch ex As Exception
                    text = "Error: " & ExplorerNode.NodeObject.getColumnName & _
                        "(" & ExplorerNode.NodeObject.GetType().ToString() & ")"
                End Try
                oData = New TreeItem(nodeID, text, index)
                TreeItemCollection.Add(oData)
                TreeItemIDCollection.Add(nodeID, oData)
                index = index + 1
            End If
        Next oRow
        Return True
    End Function
    ''' <summary>
    ''' Wraps a child row in a tree node. The child object comes from explorer.getChildNode, but the
    ''' icon is chosen by the parent explorer's type.
    ''' </summary>
    Private Function populateTreeNodeNewNode(ByVal NodeID As Long, ByVal NodeText As String, ByVal explorer As Explorer) As DevComponents.AdvTree.Node
        Dim explorerNode As New ExplorerNode
        explorerNode.NodeID = NodeID
        explorerNode.NodeObject = explorer.getChildNode(NodeID)

        Dim oNode As New DevComponents.AdvTree.Node
        oNode.Text = NodeText
        oNode.Tag = explorerNode
        ' Always showing the expand button lets the node be expanded before its children have been
        ' fetched.
        oNode.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
        'appoint the treeview icon to the top folder only
        Dim explorericon As ExplorerIcon = GetExplorerIcon(explorer)
        oNode.Image = explorericon.Icon
        oNode.ImageExpanded = explorericon.SelectedIcon
        Return oNode
    End Function
    ''' <summary>
    ''' Looks up icons by runtime type name, falls back to the entry registered under the base
    ''' Explorer name, and returns Nothing when neither exists.
    ''' </summary>
    Private Function GetExplorerIcon(ByVal explorer As Explorer) As ExplorerIcon
        If m_explorerIconCollection.ContainsKey(explorer.GetType.Name) Then
            'Get the defined icon for the object type
            Return m_explorerIconCollection(explorer.GetType.Name)
        ElseIf m_explorerIconCollection.ContainsKey(GetType(Explorer).Name) Then
            'Use the default icon
            Return m_explorerIconCollection(GetType(Explorer).Name)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Rebuilds the list view columns for m_currentListNode and resets the sort and row filter. A
    ''' node without a NodeObject (a folder level) shows its parent's list instead.
    ''' </summary>
    Private Sub loadListView()
        Try
            Application.DoEvents()
            Me.contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
            list_Explorer.Clear()
            'Check a node exists
            If m_currentListNode Is Nothing Then Exit Sub
            Dim explorerNode As ExplorerNode = m_currentListNode.Tag
            If explorerNode Is Nothing Then
                'No list required
                label_Status.Text = ""
                Exit Sub
            End If
            If explorerNode.NodeObject Is Nothing Then
                'No node screen required
                explorerNode = m_currentListNode.Parent.Tag
            End If
            If explorerNode Is Nothing Then
                'No list required
                label_Status.Text = ""
                Exit Sub
            End If

            ' The status shows the plural of NodeName until updateListViewPage replaces it with a
            ' count.
            label_Status.Text = explorerNode.NodeObject.NodeName & "s"
            Dim explorerListColumnCollection As ExplorerListColumnCollection = explorerNode.NodeObject.getListRowsColumns()
            ' fltExplorer receives the column set even when it is Nothing, so the filter control
            ' always matches the current list.
            Me.fltExplorer.ExplorerListColumnCollection = explorerListColumnCollection
            If explorerListColumnCollection Is Nothing Then
                MsgBox("Explorer columns not defined for object " & explorerNode.NodeObject.GetType.ToString)
                Exit Sub
            End If
            ' The sort and filter are cleared here, so the first setSort on a new list starts
            ' ascending.
            m_sortColumn = ""
            m_sortSequence = SortSequences.ASC
            m_rowFilter = ""
            For Each explorerListColumn As ExplorerListColumn In explorerListColumnCollection
                list_Explorer.Columns.Add(explorerListColumn.Caption, explorerListColumn.Width, explorerListColumn.Alignment)
            Next
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Choosing the current sort column again flips the direction; a different column starts
    ''' ascending. Example: Name ASC, then Name gives Name DESC, then Date gives Date ASC. Either
    ''' way the list is cleared and redrawn.
    ''' </summary>
    Private Sub setSort(ByVal SortColumn As String)
        If m_sortColumn = SortColumn Then
            'Toggle sort sequence
            If m_sortSequence = SortSequences.ASC Then
                m_sortSequence = SortSequences.DESC
            Else
                m_sortSequence = SortSequences.ASC
            End If
        Else
            'New sort column
            m_sortColumn = SortColumn
            m_sortSequence = SortSequences.ASC
        End If
        refreshListView(True)
    End Sub
    ''' <summary>
    ''' Stores the DataView row filter expression that updateListViewPage applies, then redraws from
    ''' the first page.
    ''' </summary>
    Private Sub setRowFilter(ByVal RowFilter As String)
        m_rowFilter = RowFilter
        list_Explorer.Items.Clear()
        refreshListView(True)
    End Sub
    Private Sub refreshListView(ByVal bClearList As Boolean)
        If bClearList Then list_Explorer.Items.Clear()
        ' False makes updateListViewPage build a new ListPage, so any sort or filter change
        ' returns to page 1.
        updateListViewPage(False)
    End Sub

    ''' <summary>
    ''' Merges one DataRow into the list at position row. It searches from row onward for an item
    ''' with the same key; if found, it drops the items in between and updates only the changed cell
    ''' texts. If not found, a new item is inserted at row, or appended when row is beyond the end
    ''' of the list.
    ''' </summary>
    Private Sub updateListItem(ByVal explorerNode As ExplorerNode, ByVal row As Integer, ByVal dr As DataRow, ByVal explorerListColumnCollection As ExplorerListColumnCollection)
        Dim oListItem As ListViewItem = Nothing
        Dim oExplorerNode As ExplorerNode = Nothing
        Dim explorerListColumn As ExplorerListColumn
        Dim bInsert As Boolean = False
        ' The list key is read from the NodeKeyName column and is matched against each item's
        ' ExplorerNode.NodeID.
        Dim nodeID As Long = dr(explorerNode.NodeObject.NodeKeyName)
        Dim itemIndex As Integer
        If row < list_Explorer.Items.Count Then
            For itemIndex = row To list_Explorer.Items.Count - 1
                oListItem = list_Explorer.Items(itemIndex)
                oExplorerNode = CType(oListItem.Tag, ExplorerNode)
                If oExplorerNode.NodeID = nodeID Then
                    Exit For
                End If
                oExplorerNode = Nothing
            Next
            'If the item does not exist in the existing list add it as a new item
            If oExplorerNode Is Nothing Then
                bInsert = True
            Else
                'Update the existing item
                While itemIndex <> row
                    list_Explorer.Items.RemoveAt(row)
                    itemIndex = itemIndex - 1
                End While
                'Update nodes
                Dim value As String
                For Each explorerListColumn In explorerListColumnCollection
                    Try
                        value = dr(explorerListColumn.Column) & ""
                        ' RTF columns are shown as plain text by passing them through the shared
                        ' m_rtbConvert RichTextBox.
                        If explorerListColumn.FilterColumnType = FilterColumnTypes.RTF Then
                            'Convert Data into text
                            m_rtbConvert.Rtf = value
                            value = m_rtbConvert.Text
                        End If
                    Catch
                        value = "#Error"
                    End Try
                    ' A subitem's index equals the column's position in the collection; subitem 0
                    ' is the item's own text.
                    With oListItem.SubItems(explorerListColumnCollection.IndexOf(explorerListColumn))
                        If .Text <> value Then
                            .Text = value
                        End If
                    End With
                Next
                Exit Sub
            End If
        End If
        '***Add new records
        oExplorerNode = New ExplorerNode
        oExplorerNode.NodeID = nodeID
        oExplorerNode.NodeObject = explorerNode.NodeObject
        For Each explorerListColumn In explorerListColumnCollection
            ' The first column becomes the item text without RTF conversion or error trapping; the
            ' other columns become subitems.
            If explorerListColumnCollection.IndexOf(explorerListColumn) = 0 Then
                If bInsert Then
                    oListItem = list_Explorer.Items.Insert(row, dr(explorerListColumn.Column) & "")
                Else
                    oListItem = list_Explorer.Items.Add(dr(explorerListColumn.Column) & "")
                End If
                oListItem.Tag = oExplorerNode
            Else
                Dim oValue As String
                Try
                    oValue = dr(explorerListColumn.Column) & ""
                    If explorerListColumn.FilterColumnType = FilterColumnTypes.RTF Then
                        'Convert Data into text
                        m_rtbConvert.Rtf = oValue
                        oValue = m_rtbConvert.Text
                    End If
                Catch
                    oValue = "#Error"
                End Try
                oListItem.SubItems.Add(oValue)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Page combo values are page numbers stored as strings. Picking a different page redraws with
    ''' bUpdatePage True, so the existing ListPage and its page list are kept. An unparsable or
    ''' empty selection is ignored.
    ''' </summary>
    Private Sub cboListPage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_oListPage Is Nothing Then Exit Sub
        Try
            Dim iPage As UInteger = UInteger.Parse(cboListPage.SelectedItem.Value)
            If iPage <> m_oListPage.CurrentPage Then
                m_oListPage.CurrentPage = iPage
                Call updateListViewPage(True)
            End If
        Catch ex As Exception
            'pass
        End Try
    End Sub
    ''' <summary>
    ''' Draws one page of the current node's cached dt through a DataView sorted and filtered by the
    ''' shared state. With bUpdatePage False (or no ListPage yet), it recreates the paging at 500
    ''' rows per page and refills the page combo. It clears the list and adds the page's rows, then
    ''' writes a status line.
    ''' </summary>
    Private Sub updateListViewPage(ByVal bUpdatePage As Boolean)
        ' This flag records that BeginUpdate ran, so the Finally block can call EndUpdate if an
        ' exception interrupts the row loop.
        Dim bUpdating As Boolean = False
        Try
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            Me.contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
            If m_currentListNode Is Nothing OrElse m_currentListNode.Tag Is Nothing Then Exit Sub
            Dim explorerNode As ExplorerNode = m_currentListNode.Tag
            If explorerNode.NodeObject Is Nothing Then
                'Load parent of folder level list
                explorerNode = m_currentListNode.Parent.Tag
            End If
            If explorerNode Is Nothing OrElse explorerNode.dt Is Nothing Then
                'No list required
                label_Status.Text = ""
                Exit Sub
            End If
            'Get the sort column and sequence for the datatable
            Dim explorerListColumnCollection As ExplorerListColumnCollection = explorerNode.NodeObject.getListRowsColumns()
            Dim dv As New DataView(explorerNode.dt)
            If m_sortColumn = "" Then
                dv.Sort = ""
            Else
                dv.Sort = m_sortColumn & " " & m_sortSequence.ToString
            End If
            dv.RowFilter = m_rowFilter
            ' Under the WorkRequired filter, "Matched Lab Test" lists replace the user row filter
            ' with rows lacking a RecommendationCount.
            If m_explorerFilter.ExplorerFilterType = ExplorerFilterTypes.WorkRequired Then
                Select Case explorerNode.NodeObject.NodeName
                    Case Is = "Matched Lab Test"
                        dv.RowFilter = "RecommendationCount IS NULL"
                End Select
            End If
            list_Explorer.BeginUpdate()
            bUpdating = True

            Dim toIndex As Integer = dv.Count - 1
            If m_oListPage Is Nothing OrElse Not bUpdatePage Then
                'Update the page
                m_oListPage = New ListPage(dv.Count, 500)
                If m_oListPage.TotalPage = 1 Then
                    'No page control required
                    spcListTop.Panel2Collapsed = True
                Else
                    'Add page control
                    spcListTop.Panel2Collapsed = False
                    cboListPage.Items.Clear()
                    Dim pageCount As Integer = m_oListPage.TotalPage
                    Dim pageItem As ComboBoxItem
                    For index = 1 To pageCount
                        pageItem = New ComboBoxItem(CStr(index), "Page " & index)
                        Me.cboListPage.Items.Add(pageItem)
                    Next
                    Me.cboListPage.SelectedIndex = 0
                End If
            End If
            'Remove all items, which will be added again later
            list_Explorer.Items.Clear()
            ' ListPage record bounds are 1-based, so they are shifted to 0-based DataView indexes.
            Dim startIndex As Integer = m_oListPage.CurrentRecordsFrom - 1
            Dim endIndex As Integer = m_oListPage.CurrentRecordsTo - 1
            'Use an index as the exect current row is the row count - 1
            Dim rowIndex As Integer
            Dim dr As DataRow
            For rowIndex = startIndex To endIndex
                dr = dv.Item(rowIndex).Row
                Me.updateListItem(explorerNode, rowIndex, dr, explorerListColumnCollection)
            Next
            bUpdating = False
            list_Explorer.EndUpdate()
            'set status text
            Dim text As String = explorerNode.NodeObject.NodeName & "s - " & dv.Count & " item"
            ' Only counts above 1 get a plural, so 0 and 1 both read "item"; for example, 1234
            ' rows produce "...s - 1234 items listed".
            If dv.Count > 1 Then
                text = text & "s"
            End If
            text = text & " listed"
            If m_oListPage.TotalPage > 1 Then
                text = text & " (page " & m_oListPage.CurrentPage & "/" & m_oListPage.TotalPage & ")"
            End If
            label_Status.Text = text
        Finally
            If bUpdating Then list_Explorer.EndUpdate()
            Application.DoEvents()
            Application.DoEvents()
            Application.DoEvents()
            Cursor.Current = Cursors.Default
            ' The list menu is reattached after every call, including the early exits for missing
            ' nodes or data.
            Me.contextMenu_Bar.SetContextMenuEx(list_Explorer, Me.contextMenu_ListAction)
        End Try
    End Sub
#End Region
End Class
