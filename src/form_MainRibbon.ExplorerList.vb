' Fills the explorer list view and builds the action menus for the explorer tree and list on the
' main ribbon form. loadListView builds the columns from the node selected in the tree and resets
' sorting and filtering. updateListViewPage then fills one 500-row page from a sorted, filtered
' DataView, and setSort, setRowFilter and the page combo box all feed back into it. Each list
' item's Tag holds an ExplorerNode carrying the row's NodeID. populateMenu and populateContextMenu
' read those Tags to decide which PopupMenuItems to offer, and they hand the selected IDs to those
' items. The form-level fields m_currentListNode, m_explorer, m_sortColumn, m_sortSequence,
' m_rowFilter and m_oListPage are shared between these steps.
Option Explicit On
Imports SoilMate.ExtensionMethods
Imports SoilMate.Data
Imports DevComponents.DotNetBar
Imports C1.C1Excel
Imports DevComponents.AdvTree
Imports C1.Win.C1Ribbon

Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region " Expolorer functions "
    ''' <summary>
    ''' Rebuilds the list's columns for m_currentListNode, leaving it with no rows;
    ''' updateListViewPage adds the rows later. The context menu is detached first, and an early
    ''' exit leaves it detached with the list empty.
    ''' </summary>
    Private Sub loadListView()
        Try
            Application.DoEvents()
            contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
            ' Clear removes both the items and the columns, so the column headers below always
            ' match the node now shown.
            list_Explorer.Clear()

            If m_currentListNode Is Nothing Then Exit Sub

            Dim oExplorerNode As ExplorerNode = m_currentListNode.Tag
            If oExplorerNode Is Nothing Then
                label_Status.Text = ""
                Exit Sub
            End If

            ' A node without its own NodeObject takes its parent's object, so its list shows the
            ' parent's kind of rows.
            If oExplorerNode.NodeObject Is Nothing Then
                oExplorerNode = m_currentListNode.Parent.Tag
            End If

            If oExplorerNode Is Nothing Then
                label_Status.Text = ""
                Exit Sub
            End If

            ' The plural is made by appending "s", so a NodeName of "Sample" shows "Samples".
            label_Status.Text = oExplorerNode.NodeObject.NodeName & "s"
            Dim oColumns As ExplorerListColumnCollection = oExplorerNode.NodeObject.getListRowsColumns()
            fltExplorer.ExplorerListColumnCollection = oColumns
            If oColumns Is Nothing Then
                MsgBox("Explorer columns not defined for object " + oExplorerNode.NodeObject.GetType.ToString)
                Exit Sub
            End If

            ' A newly chosen node starts unsorted, in ascending order and with no row filter, so
            ' settings from the previous node do not carry over.
            m_sortColumn = ""
            m_sortSequence = SortSequences.ASC
            m_rowFilter = ""

            ' The column order set here is the order of the ExplorerListColumnCollection, and
            ' updateListItem relies on it when it finds sub-items by collection index.
            For Each explorerListColumn As ExplorerListColumn In oColumns
                list_Explorer.Columns.Add(explorerListColumn.Caption, explorerListColumn.Width, explorerListColumn.Alignment)
            Next
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the sorted column again flips its direction, and a different column starts
    ''' ascending. For example, clicking A gives "A ASC", clicking A again gives "A DESC", and then
    ''' clicking B gives "B ASC". The refresh rebuilds the paging, so the list goes back to the
    ''' first page.
    ''' </summary>
    Private Sub setSort(ByVal SortColumn As String)
        If m_sortColumn = SortColumn Then
            If m_sortSequence = SortSequences.ASC Then
                m_sortSequence = SortSequences.DESC
            Else
                m_sortSequence = SortSequences.ASC
            End If
        Else
            m_sortColumn = SortColumn
            m_sortSequence = SortSequences.ASC
        End If
        Me.refreshListView(True)
    End Sub

    ''' <summary>
    ''' RowFilter is a DataView filter expression that updateListViewPage applies to the node's
    ''' table. Because paging is rebuilt from the filtered count, the list returns to page 1.
    ''' </summary>
    Private Sub setRowFilter(ByVal RowFilter As String)
        m_rowFilter = RowFilter
        list_Explorer.Items.Clear()
        refreshListView(True)
    End Sub

    ''' <summary>
    ''' Always passes False, so updateListViewPage builds a fresh ListPage from the current row
    ''' count instead of keeping the current page.
    ''' </summary>
    Private Sub refreshListView(ByVal bClearList As Boolean)
        If bClearList Then list_Explorer.Items.Clear()
        updateListViewPage(False)
    End Sub

    ''' <summary>
    ''' Places the DataRow at position row in the list. It either reuses a matching item found at or
    ''' after that position, inserts a new item there, or appends one. The first column becomes the
    ''' item text, and the other columns become sub-items in collection order.
    ''' </summary>
    Private Sub updateListItem(ByVal explorerNode As ExplorerNode, ByVal row As Integer, ByVal dr As DataRow, ByVal explorerListColumnCollection As ExplorerListColumnCollection)
        Dim oListViewItem As ListViewItem = Nothing
        Dim oExplorerNode As ExplorerNode = Nothing
        Dim bAddItemRequired As Boolean = False
        ' The key column is converted to Long, and this value identifies the row when menus and
        ' Explore look up selected items.
        Dim NodeID As Long = dr(explorerNode.NodeObject.NodeKeyName)

        '------------------------------------
        'See if this items exists in the list
        If row < list_Explorer.Items.Count Then
            Dim i As Integer = row
            ' Scans forward from row for an item with the same NodeID. When the loop ends,
            ' oExplorerNode is Nothing if no match was found.
            Do
                If i = list_Explorer.Items.Count Then Exit Do
                oListViewItem = list_Explorer.Items(i)
                oExplorerNode = oListViewItem.Tag
                If oExplorerNode.NodeID = NodeID Then Exit Do
                oExplorerNode = Nothing
                i += 1
            Loop

            If oExplorerNode Is Nothing Then
                bAddItemRequired = True
            Else
                'Ensure the list item are at the correct row
                Do Until i = row
                    list_Explorer.Items.RemoveAt(row)
                    i -= 1
                Loop
                'Update the columns
                For Each explorerListColumn As ExplorerListColumn In explorerListColumnCollection
                    Dim value As String
                    Try
                        ' Appending "" turns DBNull into an empty string. RTF content is turned
                        ' into plain text through the shared m_rtbConvert RichTextBox, and any
                        ' failure to read or convert shows "#Error" in that cell.
                        value = dr(explorerListColumn.Column) & ""
                        If explorerListColumn.FilterColumnType = FilterColumnTypes.RTF Then
                            Me.m_rtbConvert.Rtf = value
                            value = Me.m_rtbConvert.Text
                        End If
                    Catch
                        value = "#Error"
                    End Try
                    Dim oListViewSubItem As ListViewItem.ListViewSubItem = oListViewItem.SubItems(explorerListColumnCollection.IndexOf(explorerListColumn))
                    ' Text is only written when it changed, which avoids redrawing cells that are
                    ' already current.
                    If oListViewSubItem.Text <> value Then
                        oListViewSubItem.Text = value
                    End If
                Next
                Exit Sub
            End If
        End If

        '---------------
        'Add a new item
        oExplorerNode = New ExplorerNode
        oExplorerNode.NodeID = NodeID
        oExplorerNode.NodeObject = explorerNode.NodeObject

        For Each explorerListColumn As ExplorerListColumn In explorerListColumnCollection
            If explorerListColumnCollection.IndexOf(explorerListColumn) = 0 Then
                ' An item is inserted at row only when the search above ran and found no match;
                ' otherwise it is appended to the end of the list.
                If bAddItemRequired Then
                    ' The first column is not converted from RTF and not guarded by "#Error" like
                    ' the sub-items are.
                    oListViewItem = list_Explorer.Items.Insert(row, dr(explorerListColumn.Column) & "")
                Else
                    oListViewItem = list_Explorer.Items.Add(dr(explorerListColumn.Column) & "")
                End If
                oListViewItem.Tag = oExplorerNode
            Else
                Dim value As String
                Try
                    value = dr(explorerListColumn.Column) & ""
                    If explorerListColumn.FilterColumnType = FilterColumnTypes.RTF Then
                        Me.m_rtbConvert.Rtf = value
                        value = Me.m_rtbConvert.Text
                    End If
                Catch
                    value = "#Error"
                End Try
                oListViewItem.SubItems.Add(value)
            End If
        Next

    End Sub

    ''' <summary>
    ''' The combo values are the page numbers "1", "2" and so on, added in updateListViewPage. The
    ''' list is reloaded only for a different page, and updateListViewPage(True) keeps the existing
    ''' ListPage so the chosen page stays current. Parse or selection errors are ignored.
    ''' </summary>
    Private Sub cboListPage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_oListPage Is Nothing Then Exit Sub
        Try
            Dim ListPageNumber As UInt32 = UInt32.Parse(cboListPage.SelectedItem.Value)
            If ListPageNumber <> m_oListPage.CurrentPage Then
                m_oListPage.CurrentPage = ListPageNumber
                updateListViewPage(True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list with the current page of the node's data table after sorting and filtering.
    ''' When bUpdatePage is False, or no ListPage exists yet, paging is rebuilt from the row count.
    ''' The context menu is detached during the load and attached again in the Finally block, so it
    ''' is restored even after an early exit.
    ''' </summary>
    Private Sub updateListViewPage(ByVal bUpdatePage As Boolean)
        Try
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)

            If (m_currentListNode Is Nothing) OrElse (m_currentListNode.Tag Is Nothing) Then Exit Sub
            Dim oExplorerNode As ExplorerNode = m_currentListNode.Tag
            ' Uses the same parent fallback as loadListView, so both methods resolve to the same
            ' node.
            If oExplorerNode.NodeObject Is Nothing Then
                oExplorerNode = m_currentListNode.Parent.Tag
            End If

            If oExplorerNode Is Nothing OrElse oExplorerNode.dt Is Nothing Then
                label_Status.Text = ""
                Exit Sub
            End If
            Dim oExplorerListColumnCollection As ExplorerListColumnCollection = oExplorerNode.NodeObject.getListRowsColumns()
            ' A new DataView is made on each call, so the table itself is never sorted or
            ' filtered; only this view is.
            Dim oDataView As DataView = New DataView(oExplorerNode.dt)
            If m_sortColumn = "" Then
                oDataView.Sort = ""
            Else
                ' Produces a sort string such as "Name DESC" from the column caption and the enum
                ' name.
                oDataView.Sort = m_sortColumn & " " & m_sortSequence.ToString()
            End If
            oDataView.RowFilter = m_rowFilter
            ' Under the WorkRequired filter, the "Matched Lab Test" node replaces any user row
            ' filter with a filter that keeps only rows where RecommendationCount is NULL.
            If m_explorerFilter.ExplorerFilterType = ExplorerFilterTypes.WorkRequired Then
                If oExplorerNode.NodeObject.NodeName = "Matched Lab Test" Then
                    oDataView.RowFilter = "RecommendationCount IS NULL"
                End If
            End If

            ' BeginUpdate and EndUpdate wrap the fill so the list draws once, and the inner
            ' Finally ends the update even if a row fails.
            list_Explorer.BeginUpdate()
            Try
            Dim lastRow As Integer = oDataView.Count - 1
            If (m_oListPage Is Nothing) OrElse (bUpdatePage = False) Then
                ' Pages hold 500 rows. The page selector panel is hidden for a single page;
                ' otherwise the combo box is refilled with "Page 1" to "Page N" and set to the
                ' first entry.
                m_oListPage = New ListPage(oDataView.Count, 500)
                If m_oListPage.TotalPage = 1 Then
                    spcListTop.Panel2Collapsed = True
                Else
                    spcListTop.Panel2Collapsed = False
                    cboListPage.Items.Clear()
                    For i As Integer = 1 To CInt(m_oListPage.TotalPage)
                        cboListPage.Items.Add(New ComboBoxItem(CStr(i), "Page " & CStr(i)))
                    Next
                    cboListPage.SelectedIndex = 0
                End If
            End If

            '------------------------
            'Add or update list items
            list_Explorer.Items.Clear()
            ' CurrentRecordsFrom and CurrentRecordsTo are used as 1-based inclusive bounds, so 1
            ' is subtracted from each to index the DataView. The row index passed on is the
            ' position in the view, not in the list.
            For row As Integer = m_oListPage.CurrentRecordsFrom - 1 To m_oListPage.CurrentRecordsTo - 1
                Dim dataRowView As DataRowView = oDataView.Item(row)
                Dim dr As DataRow = dataRowView.Row
                Me.updateListItem(oExplorerNode, row, dr, oExplorerListColumnCollection)
            Next
            Finally
                list_Explorer.EndUpdate()
            End Try

            Dim i_Status As String
            ' Produces text such as "Samples - 12 items listed (page 1/3)". Only counts above 1
            ' get the plural "items", and the page part appears only when there is more than one
            ' page.
            i_Status = oExplorerNode.NodeObject.NodeName & "s - " & oDataView.Count & " item"
            If oDataView.Count > 1 Then
                i_Status &= "s"
            End If

            i_Status &= " listed"
            If m_oListPage.TotalPage > 1 Then
                i_Status &= " (page " & m_oListPage.CurrentPage & "/" & m_oListPage.TotalPage & ")"
            End If

            label_Status.Text = i_Status
        Finally
            ' Processes pending window messages before the cursor and context menu are restored.
            Application.DoEvents()
            Application.DoEvents()
            Application.DoEvents()
            Cursor.Current = Cursors.Default
            contextMenu_Bar.SetContextMenuEx(list_Explorer, contextMenu_ListAction)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the ribbon task group with actions for the current tree or list selection. m_explorer
    ''' is set to the object whose PopupMenuItemCollection supplies the buttons, and
    ''' selectedNodeIDCollection holds the target IDs. A Refresh button is always added, and an
    ''' Explore button is added when exactly one list item is selected and that item has child
    ''' nodes.
    ''' </summary>
    Private Sub populateMenu(ByVal source As MenuSources)
        Try
            Me.SuspendLayout()

            'Build a list of item ids selected
            Dim selectedNodeIDCollection As New List(Of Integer)
            Select Case source
                Case MenuSources.Tree
                    ' For a right-clicked tree node: a root node, or a call where m_explorer is
                    ' still Nothing, uses the node's own object. Otherwise the parent's object is
                    ' used with this node's ID as the selection. Under a Folder parent, the node's
                    ' own object is used instead, with no selection.
                    If m_rightClickTreeNode Is Nothing Then
                        m_explorer = Nothing
                    ElseIf (m_rightClickTreeNode.Parent Is Nothing) Or (m_explorer Is Nothing) Then
                        m_explorer = CType(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                    Else
                        m_explorer = CType(m_rightClickTreeNode.Parent.Tag, ExplorerNode).NodeObject
                        Dim o As ExplorerNode = CType(m_rightClickTreeNode.Tag, ExplorerNode)
                        If TypeOf m_explorer Is SoilMate.Data.Folder Then
                            m_explorer = o.NodeObject
                        Else
                            selectedNodeIDCollection.Add(o.NodeID)
                        End If
                    End If

                ' For the list: with nothing selected, the menu comes from the tree's selected
                ' node. Otherwise it comes from the first selected item's object, and the IDs of
                ' all selected items become the targets.
                Case MenuSources.List
                    If list_Explorer.SelectedItems.Count < 1 Then
                        'Get current node
                        m_explorer = CType(tree_explorer.SelectedNode.Tag, ExplorerNode).NodeObject
                    Else
                        'Get explorer
                        Dim iexplorer As ExplorerNode = CType(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
                        If iexplorer Is Nothing Then Exit Sub
                        m_explorer = iexplorer.NodeObject

                        'Build the selected list of items'
                        For Each item As Object In list_Explorer.SelectedItems
                            selectedNodeIDCollection.Add(CType(item.tag, ExplorerNode).NodeID)
                        Next
                    End If
            End Select

            If m_explorer Is Nothing Then Exit Sub

            'Build a new list of menu items
            Dim ribbonItems As New List(Of RibbonItem)
            For Each popupMenuItem As PopupMenuItem In m_explorer.PopupMenuItemCollection
                'Should the menu item be added?
                If popupMenuItem.RequireSelection = False Or selectedNodeIDCollection.Count > 0 Then
                    'Check if the menu item does not support multiselect and has more than 1 items selected
                    If popupMenuItem.RequireSelection AndAlso Not popupMenuItem.HasMultiSelect AndAlso selectedNodeIDCollection.Count > 1 Then
                        Continue For
                    End If

                    'Does the item require a group bar
                    If popupMenuItem.BeginNewGroup And ribbonItems.Count > 0 Then
                        ribbonItems.Add(New RibbonSeparator())
                    End If
                    Dim ribbonButton As New RibbonButton(popupMenuItem.Text)
                    With ribbonButton
                        If popupMenuItem.Icon IsNot Nothing Then .SmallImage = popupMenuItem.Icon.ToBitmap
                        .ToolTip = popupMenuItem.Text
                        AddHandler .Click, AddressOf ribbonAction_ItemClick
                        ' Every button's PopupMenuItem receives the same ID list and explorer
                        ' object, and ClickMenuItem acts on them when the button is clicked.
                        popupMenuItem.NodeIDCollection = selectedNodeIDCollection
                        popupMenuItem.ExplorerNode = Me.m_explorer
                        .Tag = popupMenuItem
                    End With
                    ribbonItems.Add(ribbonButton)
                End If
            Next

            'Removed dupicated add
            If ribbonItems.Count >= 2 Then
                If TypeOf (ribbonItems(0)) Is RibbonButton AndAlso TypeOf (ribbonItems(1)) Is RibbonButton Then
                    If CType(ribbonItems(0), RibbonButton).Text.StartsWith("Add ") _
                    AndAlso CType(ribbonItems(1), RibbonButton).Text.StartsWith("Add ") Then
                        ribbonItems.RemoveAt(0)
                    End If
                End If
            End If

            ' Tree and list menus differ only in which refresh handler they use, and only the list
            ' menu can get Explore.
            Select Case source
                Case MenuSources.Tree
                    If ribbonItems.Count > 0 Then ribbonItems.Add(New RibbonSeparator())
                    Dim ribbonButton As New RibbonButton("Refresh", modMain.g_iconRefresh.ToBitmap)
                    With ribbonButton
                        .ToolTip = "Refresh"
                        AddHandler .Click, AddressOf menu_RefreshTree_Click
                    End With
                    ribbonItems.Add(ribbonButton)

                Case MenuSources.List
                    If ribbonItems.Count > 0 Then ribbonItems.Add(New RibbonSeparator())
                    Dim ribbonButton As New RibbonButton("Refresh", modMain.g_iconRefresh.ToBitmap)
                    With ribbonButton
                        .ToolTip = "Refresh"
                        AddHandler .Click, AddressOf menu_RefreshList_Click
                    End With
                    ribbonItems.Add(ribbonButton)

                    'Add the explore node
                    If selectedNodeIDCollection.Count = 1 Then
                        ' NodeHasChildren loads the child's tree nodes before counting them.
                        If Me.NodeHasChildren(selectedNodeIDCollection(0)) Then
                            If ribbonItems.Count > 0 Then ribbonItems.Add(New RibbonSeparator())
                            ribbonButton = New RibbonButton("Explore", modMain.g_iconExplorer.ToBitmap)
                            With ribbonButton
                                .ToolTip = "Explore"
                                AddHandler .Click, AddressOf menu_Explore_Click
                            End With
                            ribbonItems.Add(ribbonButton)
                        End If
                    End If
            End Select

            'Clear existing menu and popup new menu
            rbgTask.Items.ClearAndDisposeItems()
            For Each item As RibbonItem In ribbonItems
                rbgTask.Items.Add(item)
            Next

            showRibbonAction(MenuSources.List)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Fills a DotNetBar context menu with the same items as populateMenu, using the same rules for
    ''' selection and for the duplicate "Add " entry. BeginGroup lines stand in for separators.
    ''' Sub-items are cleared first, so an early exit leaves an empty menu, and exceptions are
    ''' logged rather than raised.
    ''' </summary>
    Private Sub populateContextMenu(ByVal source As MenuSources, ByVal contextMenu_Action As DevComponents.DotNetBar.ButtonItem)
        Try
            contextMenu_Action.SubItems.Clear()

            'Build a list of item ids selected
            Dim selectedNodeIDCollection As New List(Of Integer)
            Select Case source
                Case MenuSources.Tree
                    If m_rightClickTreeNode Is Nothing Then
                        m_explorer = Nothing
                    ElseIf (m_rightClickTreeNode.Parent Is Nothing) Or (m_explorer Is Nothing) Then
                        m_explorer = CType(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                    Else
                        m_explorer = CType(m_rightClickTreeNode.Parent.Tag, ExplorerNode).NodeObject
                        Dim o As ExplorerNode = CType(m_rightClickTreeNode.Tag, ExplorerNode)
                        If TypeOf m_explorer Is SoilMate.Data.Folder Then
                            m_explorer = o.NodeObject
                        Else
                            selectedNodeIDCollection.Add(o.NodeID)
                        End If
                    End If

                Case MenuSources.List
                    If list_Explorer.SelectedItems.Count < 1 Then
                        'Get current node
                        If m_currentListNode Is Nothing Then Exit Sub
                        m_explorer = CType(m_currentListNode.Tag, ExplorerNode).NodeObject
                    Else
                        'Get explorer
                        Dim iexplorer As ExplorerNode = CType(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
                        If iexplorer Is Nothing Then Exit Sub
                        m_explorer = iexplorer.NodeObject

                        'Build the selected list of items'
                        For Each item As Object In list_Explorer.SelectedItems
                            selectedNodeIDCollection.Add(CType(item.tag, ExplorerNode).NodeID)
                        Next
                    End If
            End Select

            If m_explorer Is Nothing Then Exit Sub

            For Each popupMenuItem As PopupMenuItem In m_explorer.PopupMenuItemCollection
                'Should the menu item be added?
                If popupMenuItem.RequireSelection = False Or selectedNodeIDCollection.Count > 0 Then
                    'Check if the menu item does not support multiselect and has more than 1 items selected
                    If popupMenuItem.RequireSelection AndAlso Not popupMenuItem.HasMultiSelect AndAlso selectedNodeIDCollection.Count > 1 Then
                        Continue For
                    End If

                    ' The button name is "contextButton_" followed by the menu text.
                    Dim buttonItem As New DevComponents.DotNetBar.ButtonItem("contextButton_" & popupMenuItem.Text, popupMenuItem.Text)
                    buttonItem.Icon = popupMenuItem.Icon
                    buttonItem.BeginGroup = popupMenuItem.BeginNewGroup
                    AddHandler buttonItem.Click, AddressOf menu_ItemClick
                    popupMenuItem.NodeIDCollection = selectedNodeIDCollection
                    popupMenuItem.ExplorerNode = Me.m_explorer
                    buttonItem.Tag = popupMenuItem
                    contextMenu_Action.SubItems.Add(buttonItem)
                End If
            Next

            'Removed dupicated add
            If contextMenu_Action.SubItems.Count >= 2 Then
                If contextMenu_Action.SubItems(0).Text.StartsWith("Add ") AndAlso contextMenu_Action.SubItems(1).Text.StartsWith("Add ") Then
                    contextMenu_Action.SubItems.RemoveAt(0)
                End If
            End If

            Select Case source
                Case MenuSources.Tree
                    Dim buttonItem As New DevComponents.DotNetBar.ButtonItem("button_RefreshTree", "Refresh")
                    buttonItem.Icon = modMain.g_iconRefresh
                    ' Refresh always begins a group, so it is set apart from the node's own
                    ' actions even when it is the only item.
                    buttonItem.BeginGroup = True
                    AddHandler buttonItem.Click, AddressOf menu_RefreshTree_Click
                    contextMenu_Action.SubItems.Add(buttonItem)

                Case MenuSources.List
                    Dim buttonItem As New DevComponents.DotNetBar.ButtonItem("button_RefreshList", "Refresh")
                    buttonItem.Icon = modMain.g_iconRefresh
                    buttonItem.BeginGroup = True
                    AddHandler buttonItem.Click, AddressOf menu_RefreshList_Click
                    contextMenu_Action.SubItems.Add(buttonItem)

                    'Add the explore node
                    If selectedNodeIDCollection.Count = 1 Then
                        If Me.NodeHasChildren(selectedNodeIDCollection(0)) Then
                            buttonItem = New DevComponents.DotNetBar.ButtonItem("button_Explore", "Explore")
                            buttonItem.Icon = modMain.g_iconExplorer
                            AddHandler buttonItem.Click, AddressOf menu_Explore_Click
                            contextMenu_Action.SubItems.Add(buttonItem)
                        End If
                    End If
            End Select

        Catch ex As Exception
            WriteLog("populateContextMenu Unhandled - " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the child of the tree's selected node whose NodeID matches, fills in its children
    ''' through populateTreeNode, and reports whether it has any. It returns False when no child
    ''' matches. As a side effect, the matched tree node gets populated.
    ''' </summary>
    Private Function NodeHasChildren(ByVal NodeID As Integer) As Boolean
        For Each node As DevComponents.AdvTree.Node In tree_explorer.SelectedNode.Nodes
            Dim explorerNode As ExplorerNode = CType(node.Tag, ExplorerNode)
            If explorerNode.NodeID = NodeID Then
                populateTreeNode(node)
                Return (node.Nodes.Count > 0)
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs the clicked PopupMenuItem's action and then clears the filter cache and refreshes the
    ''' views, so the action's changes show on screen. Buttons without a PopupMenuItem Tag are
    ''' ignored.
    ''' </summary>
    Private Sub menu_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim menuItem As DevComponents.DotNetBar.ButtonItem = CType(sender, ButtonItem)
        If menuItem.Tag Is Nothing Then Exit Sub
        Dim popupMenuItem As PopupMenuItem = CType(menuItem.Tag, PopupMenuItem)
        If popupMenuItem Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        popupMenuItem.ClickMenuItem()
        Cursor.Current = Cursors.Default
        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub

    ''' <summary>
    ''' Tree and list refresh both clear the filter cache before refreshing, so the data is fetched
    ''' again instead of served from cache.
    ''' </summary>
    Private Sub menu_RefreshTree_Click(ByVal sender As Object, ByVal e As EventArgs)
        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub

    Private Sub menu_RefreshList_Click(ByVal sender As Object, ByVal e As EventArgs)
        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub

    ''' <summary>
    ''' Moves into the first selected list item. It expands the tree's selected node, then selects
    ''' the child whose NodeID matches and scrolls it into view. If no child matches, the selection
    ''' stays where it is.
    ''' </summary>
    Private Sub menu_Explore_Click(ByVal sender As Object, ByVal e As EventArgs)
        If list_Explorer.SelectedItems.Count = 0 Then Exit Sub
        Dim explorerNode As ExplorerNode = CType(list_Explorer.SelectedItems(0).Tag, ExplorerNode)

        If Not tree_explorer.SelectedNode.Expanded Then tree_explorer.SelectedNode.Expand()

        For Each node As DevComponents.AdvTree.Node In tree_explorer.SelectedNode.Nodes
            Dim oExplorerNode As ExplorerNode = CType(node.Tag, ExplorerNode)
            If explorerNode.NodeID = oExplorerNode.NodeID Then
                node.EnsureVisible()
                tree_explorer.SelectedNode = node
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The sender is the popup button being opened, and its sub-items are rebuilt each time it
    ''' opens so they reflect the current selection.
    ''' </summary>
    Private Sub contextMenu_TreeAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_TreeAction.PopupOpen
        Me.populateContextMenu(MenuSources.Tree, sender)
    End Sub

    Private Sub contextMenu_ListAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_ListAction.PopupOpen
        ' Start and end are logged around the fill, along with any exception, so a failed menu
        ' fill leaves a log entry instead of raising the error.
        Try
            WriteLog("contextMenu_ListAction_PopupOpen - Start")
            Me.populateContextMenu(MenuSources.List, sender)
        Catch ex As Exception
            WriteLog("contextMenu_ListAction_PopupOpen Unhandled - " & ex.ToString)
        Finally
            WriteLog("contextMenu_ListAction_PopupOpen - End")
        End Try
    End Sub

#End Region

#Region " IRibbon Implementation "
    ''' <summary>
    ''' Always reports True; no items are merged.
    ''' </summary>
    Public Function AddMergeItems() As Boolean
        Return True
    End Function

    Public Sub RemoveMergeItems()

    End Sub
#End Region

#Region " Ribbon Collapse and Expand "
    Private Sub initIcons()
        Dim assembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        m_bmpMinimizeRibbon16 = New Bitmap(assembly.GetManifestResourceStream("SoilMate.MinimizeRibbon16.png"))
        m_bmpExpandRibbon16 = New Bitmap(assembly.GetManifestResourceStream("SoilMate.ExpandRibbon16.png"))

        With m_rbbReportsDealerBitmapNone
            .LargeImage = rbbReportsDealerBitmap1.LargeImage
            .SmallImage = rbbReportsDealerBitmap1.SmallImage
            .ToolTip = rbbReportsDealerBitmap1.ToolTip
        End With
    End Sub

    ''' <summary>
    ''' Sets the toggle button to show the action it would take next: the expand image when
    ''' minimized and the minimize image otherwise. If an image was not loaded, the existing image
    ''' is kept.
    ''' </summary>
    Private Sub toggleRibbon(ByVal bMinimizeRibbon As Boolean)
        With rbbMinimizeRibbon
            If bMinimizeRibbon Then
                If m_bmpExpandRibbon16 IsNot Nothing Then .SmallImage = m_bmpExpandRibbon16
                .ToolTip = "Expand the Ribbon"
            Else
                If m_bmpMinimizeRibbon16 IsNot Nothing Then .SmallImage = m_bmpMinimizeRibbon16
                .ToolTip = "Mininize the Ribbon"
            End If
        End With
    End Sub

    Private Sub rbbMinimizeRibbon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbMinimizeRibbon.Click
        ' Only flips the ribbon's state; the button's look is updated by the MinimizedChanged
        ' handler.
        ribMain.Minimized = Not (ribMain.Minimized)
    End Sub

    Private Sub ribMain_MinimizedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribMain.MinimizedChanged
        ' Runs however the ribbon's minimized state changes, so the toggle button always matches
        ' the current state.
        toggleRibbon(ribMain.Minimized)
    End Sub
#End Region

End Class
