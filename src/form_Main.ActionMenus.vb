' Builds the main form's Action menu, action toolbar and right-click Action popups from the
' PopupMenuItem collection of the explorer object behind the current tree or list selection.
' populateMenu and populateContextMenu first resolve m_explorer and a list of selected node IDs.
' They then create one button per applicable item and tag the button with that item, so the shared
' click handler can run it and refresh the views. populateMenu builds into fresh bars from
' createMenuToolbars and then moves those buttons into the parent menu and toolbar that
' AddMergeItems installed in DotNetBarManagerMain. AddMergeItems reads m_actionMenu and
' m_actionToolbar, so createMenuToolbars must have run before it.
Imports SoilMate.Data
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Partial Public Class form_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tells the builders which control the menu is for, which decides how the selection is read
    ''' and which Refresh handler is attached.
    ''' </summary>
    Private Enum MenuSources
        Tree
        List
    End Enum

    Public Enum SortSequences
        ASC
        DESC
    End Enum

    Private Class TreeItem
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


#Region "Note Menu Funtions"
    ''' <summary>
    ''' Rebuilds the merged Action menu and toolbar for the current selection, including toolbar
    ''' buttons for items flagged ShowInToolbar.
    ''' </summary>
    Private Sub populateMenu(ByVal source As MenuSources)
        Try
            ' ResumeLayout sits in the Finally block, so layout resumes even on the early Exit Sub
            ' paths.
            Me.SuspendLayout()
            Dim NodeID As New List(Of Integer)()
            ' Set the node ids.
            Select Case source
                Case MenuSources.Tree
                    ' With no right-clicked node, m_explorer is cleared and the method later exits
                    ' without rebuilding.
                    If m_rightClickTreeNode Is Nothing Then
                        m_explorer = Nothing
                    Else
                        ' A root node, or a first call with no previous m_explorer, makes the
                        ' clicked node's own object the menu source with no selected IDs. The
                        ' previous m_explorer therefore affects the result.
                        If m_rightClickTreeNode.Parent Is Nothing Or m_explorer Is Nothing Then
                            m_explorer = DirectCast(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                        Else
                            ' For a child node the parent's object supplies the actions. If the
                            ' parent is a Folder, the child is treated as a container and becomes
                            ' the source itself; otherwise the child is recorded as the one
                            ' selected ID.
                            m_explorer = DirectCast(m_rightClickTreeNode.Parent.Tag, ExplorerNode).NodeObject
                            ' Item Selected
                            Dim nodeInfo As ExplorerNode = DirectCast(m_rightClickTreeNode.Tag, ExplorerNode)
                            If TypeOf (m_explorer) Is Folder Then
                                m_explorer = nodeInfo.NodeObject
                            Else
                                NodeID.Add(nodeInfo.NodeID)
                            End If
                        End If
                    End If

                Case MenuSources.List
                    If list_Explorer.SelectedItems.Count < 1 Then
                        ' With nothing selected in the list, the menu reflects the tree's selected
                        ' node and the ID list stays empty. This relies on the tree having a
                        ' selected node.
                        m_explorer = DirectCast(tree_explorer.SelectedNode.Tag, ExplorerNode).NodeObject
                    Else
                        Dim nodeInfo As ExplorerNode = DirectCast(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
                        ' A first selected item with no ExplorerNode tag leaves the menus as they
                        ' were.
                        If nodeInfo Is Nothing Then Exit Sub
                        m_explorer = nodeInfo.NodeObject
                        ' The first selected item's object decides which actions are offered,
                        ' while every selected item's ID goes into the list. With three rows
                        ' selected, NodeID holds three IDs.
                        For Each obj In list_Explorer.SelectedItems
                            NodeID.Add(CType(obj.tag, ExplorerNode).NodeID)
                        Next
                    End If

            End Select

            ' Fresh bars replace m_actionMenu and m_actionToolbar before the Nothing check. On
            ' that early exit the merged parent menu and toolbar keep their previous items.
            Dim actionToolbarSubHeader As ButtonItem = createMenuToolbars()
            Dim actionButton As ButtonItem
            Dim toolbarButtonItem As ButtonItem

            ' Exit if we have nothing to populate
            If m_explorer Is Nothing Then Exit Sub

            ' Insert Action Menu Items
            For Each item As PopupMenuItem In m_explorer.PopupMenuItemCollection
                ' Items needing a selection are skipped when no IDs were gathered. Single-select
                ' items are also skipped when more than one ID is present: with 2 IDs, an item
                ' with RequireSelection=True and HasMultiSelect=False is left out.
                If Not item.RequireSelection Or NodeID.Count > 0 Then
                    If item.RequireSelection AndAlso Not item.HasMultiSelect AndAlso NodeID.Count > 1 Then
                        Continue For
                    End If
                    ' Add the action item.
                    actionButton = New ButtonItem("button_" & item.Text, item.Text)
                    actionButton.Icon = item.Icon
                    actionButton.BeginGroup = item.BeginNewGroup
                    AddHandler actionButton.Click, AddressOf dotnetbar_ActionMenu_ItemClick
                    ' All buttons built in one pass share this same NodeID list and m_explorer.
                    ' The PopupMenuItem carries them so ClickMenuItem knows what to act on.
                    item.NodeIDCollection = NodeID
                    item.ExplorerNode = m_explorer
                    ' The Tag is the only link menu_ItemClick uses to find the action to run.
                    actionButton.Tag = item
                    actionToolbarSubHeader.SubItems.Add(actionButton)

                    ' Toolbar buttons show only the icon, with the text as tooltip. They share the
                    ' same PopupMenuItem as the menu entry.
                    If item.ShowInToolbar Then
                        ' Add to the toolbar.
                        toolbarButtonItem = New ButtonItem("button_toolbar_" & item.Text)
                        toolbarButtonItem.Icon = item.Icon
                        toolbarButtonItem.Visible = True
                        toolbarButtonItem.Tooltip = item.Text
                        toolbarButtonItem.BeginGroup = item.BeginNewGroup
                        AddHandler toolbarButtonItem.Click, AddressOf dotnetbar_ActionMenu_ItemClick
                        toolbarButtonItem.Tag = item
                        m_actionToolbar.Items.Add(toolbarButtonItem)
                    End If

                End If
            Next

            ' Refresh is always appended last in its own group, after any provider actions.
            Select Case source
                Case MenuSources.Tree
                    actionButton = New ButtonItem("button_RefreshTree", "Refresh")
                    actionButton.Icon = g_iconRefresh
                    actionButton.BeginGroup = True
                    AddHandler actionButton.Click, AddressOf menu_RefreshTree_Click
                    actionToolbarSubHeader.SubItems.Add(actionButton)

                Case MenuSources.List
                    actionButton = New ButtonItem("button_RefreshList", "Refresh")
                    actionButton.Icon = g_iconRefresh
                    actionButton.BeginGroup = True
                    AddHandler actionButton.Click, AddressOf menu_RefreshList_Click
                    actionToolbarSubHeader.SubItems.Add(actionButton)
                    ' Explore is offered only for exactly one selected list row whose matching
                    ' tree child has children once loaded.
                    If NodeID.Count = 1 Then
                        If NodeHasChildren(NodeID(0)) Then
                            actionButton = New ButtonItem("button_Explore", "Explore")
                            actionButton.Icon = g_iconExplorer
                            AddHandler actionButton.Click, AddressOf menu_Explore_Click
                            actionToolbarSubHeader.SubItems.Add(actionButton)
                        End If
                    End If

            End Select

            If Not m_parentActionMenu Is Nothing Then
                m_parentActionMenu.SubItems.Clear()
                ' The loop ends only because adding an item to the parent takes it out of the
                ' temporary header's SubItems. Each time, index 0 is the next item to move.
                Do While actionToolbarSubHeader.SubItems.Count > 0
                    m_parentActionMenu.SubItems.Add(actionToolbarSubHeader.SubItems(0))
                Loop
                ' An empty menu is hidden rather than shown with no entries.
                m_parentActionMenu.Visible = m_parentActionMenu.SubItems.Count > 0
            End If

            ' Merge Toolbar Items
            If Not m_parentActionToolbar Is Nothing Then
                m_parentActionToolbar.Items.Clear()
                Do While m_actionToolbar.Items.Count > 0
                    ' Items move the same way as the menu items, emptying m_actionToolbar into the
                    ' merged toolbar.
                    m_parentActionToolbar.Items.Add(m_actionToolbar.Items(0))
                Loop
                m_parentActionToolbar.Visible = m_parentActionToolbar.Items.Count > 0
                m_parentActionToolbar.RecalcLayout()
            End If

        Finally
            Me.ResumeLayout()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Replaces both bars on every call. The returned "Action" header is the first item of
    ''' m_actionMenu, and AddMergeItems later takes it as the parent menu. Headers built on later
    ''' calls only carry items across.
    ''' </summary>
    Private Function createMenuToolbars() As ButtonItem
        m_actionMenu = New Bar
        Dim actionToolbarSubHeader As New ButtonItem("button_Action", "Action")
        m_actionMenu.Items.Add(actionToolbarSubHeader)

        m_actionToolbar = New Bar

        Return actionToolbarSubHeader

    End Function
    ''' <summary>
    ''' Fills the given popup button instead of the merged menu. It adds no toolbar buttons, uses
    ''' contextButton_ names and logs any exception instead of letting it escape.
    ''' </summary>
    Private Sub populateContextMenu(ByVal source As MenuSources, ByVal contextMenu_Action As ButtonItem)
        Dim actionButton As ButtonItem
        Try

            ' Clearing first stops reopening the popup from stacking duplicate entries.
            contextMenu_Action.SubItems.Clear()
            Dim NodeID As New List(Of Integer)()

            ' Set the node ids.
            Select Case source
                Case MenuSources.Tree
                    If m_rightClickTreeNode Is Nothing Then
                        m_explorer = Nothing
                    Else
                        If m_rightClickTreeNode.Parent Is Nothing Or m_explorer Is Nothing Then
                            m_explorer = DirectCast(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                        Else
                            m_explorer = DirectCast(m_rightClickTreeNode.Parent.Tag, ExplorerNode).NodeObject
                            ' Item Selected
                            Dim nodeInfo As ExplorerNode = DirectCast(m_rightClickTreeNode.Tag, ExplorerNode)
                            If TypeOf (m_explorer) Is Folder Then
                                m_explorer = nodeInfo.NodeObject
                            Else
                                NodeID.Add(nodeInfo.NodeID)
                            End If
                        End If
                    End If

                Case MenuSources.List
                    If list_Explorer.SelectedItems.Count < 1 Then
                        ' Unlike populateMenu, an empty list selection uses m_currentListNode, and
                        ' the popup is left empty when there is none.
                        If m_currentListNode Is Nothing Then Exit Sub
                        m_explorer = DirectCast(m_currentListNode.Tag, ExplorerNode).NodeObject
                    Else
                        Dim nodeInfo As ExplorerNode = DirectCast(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
                        If nodeInfo Is Nothing Then Exit Sub
                        m_explorer = nodeInfo.NodeObject
                        For Each obj In list_Explorer.SelectedItems
                            NodeID.Add(CType(obj.tag, ExplorerNode).NodeID)
                        Next
                    End If

            End Select

            ' Exit if we have nothing to populate
            If m_explorer Is Nothing Then Exit Sub

            ' Insert Action Menu Items
            For Each item As PopupMenuItem In m_explorer.PopupMenuItemCollection
                ' Uses the same selection filter as populateMenu, so both menus offer the same
                ' actions for the same selection.
                If Not item.RequireSelection Or NodeID.Count > 0 Then
                    If item.RequireSelection AndAlso Not item.HasMultiSelect AndAlso NodeID.Count > 1 Then
                        Continue For
                    End If
                    ' Add the action item.
                    actionButton = New ButtonItem("contextButton_" & item.Text, item.Text)
                    actionButton.Icon = item.Icon
                    actionButton.BeginGroup = item.BeginNewGroup
                    AddHandler actionButton.Click, AddressOf dotnetbar_ActionMenu_ItemClick
                    item.NodeIDCollection = NodeID
                    item.ExplorerNode = m_explorer
                    actionButton.Tag = item
                    contextMenu_Action.SubItems.Add(actionButton)
                End If
            Next

            ' Refresh and Explore are added exactly as in populateMenu.
            Select Case source
                Case MenuSources.Tree
                    actionButton = New ButtonItem("button_RefreshTree", "Refresh")
                    actionButton.Icon = g_iconRefresh
                    actionButton.BeginGroup = True
                    AddHandler actionButton.Click, AddressOf menu_RefreshTree_Click
                    contextMenu_Action.SubItems.Add(actionButton)
                Case MenuSources.List
                    actionButton = New ButtonItem("button_RefreshList", "Refresh")
                    actionButton.Icon = g_iconRefresh
                    actionButton.BeginGroup = True
                    AddHandler actionButton.Click, AddressOf menu_RefreshList_Click
                    contextMenu_Action.SubItems.Add(actionButton)
                    If NodeID.Count = 1 Then
                        If NodeHasChildren(NodeID(0)) Then
                            actionButton = New ButtonItem("button_Explore", "Explore")
                            actionButton.Icon = g_iconExplorer
                            AddHandler actionButton.Click, AddressOf menu_Explore_Click
                            contextMenu_Action.SubItems.Add(actionButton)
                        End If
                    End If

            End Select

        Catch ex As Exception
            WriteLog("populateContextMenu Unhandled - " & ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Searches only the direct children of the tree's selected node, whose children the list
    ''' shows. populateTreeNode loads the match's children first, so the count is real. Returns
    ''' False when no child has that ID.
    ''' </summary>
    Private Function NodeHasChildren(ByVal NodeID As Integer) As Boolean
        For Each ndi As Node In tree_explorer.SelectedNode.Nodes
            Dim nodeInfo As ExplorerNode = DirectCast(ndi.Tag, ExplorerNode)
            If nodeInfo.NodeID = NodeID Then
                populateTreeNode(ndi)
                Return ndi.Nodes.Count > 0
            End If
        Next
        Return False
    End Function

#Region "Menu Processing"
    ''' <summary>
    ''' Adapts the DotNetBar Click signature to menu_ItemClick.
    ''' </summary>
    Private Sub dotnetbar_ActionMenu_ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        menu_ItemClick(sender)
    End Sub
    Private Sub menu_ItemClick(ByVal sender As Object)
        Dim menuItem As ButtonItem = CType(sender, ButtonItem)
        ' Buttons without a PopupMenuItem tag do nothing here.
        If menuItem.Tag Is Nothing Then Exit Sub
        Dim action As PopupMenuItem = CType(menuItem.Tag, PopupMenuItem)
        If action Is Nothing Then Exit Sub

        ' Process the note actions.
        Cursor.Current = Cursors.WaitCursor
        ' The wait cursor covers the action's own work. The refresh that follows is outside it.
        action.ClickMenuItem()
        Cursor.Current = Cursors.Default

        ' Refresh the display.
        m_explorerFilter.clearCache()
        refreshCurrentViews()

    End Sub
    ''' <summary>
    ''' Tree and list Refresh do the same work: clear the filter cache and refresh the current
    ''' views.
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
    ''' Navigates into the first selected list row by selecting its matching child under the tree's
    ''' selected node.
    ''' </summary>
    Private Sub menu_Explore_Click(ByVal sender As Object, ByVal e As EventArgs)
        If list_Explorer.SelectedItems.Count = 0 Then Exit Sub
        Dim selectedInfo As ExplorerNode = DirectCast(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
        ' Expanding first makes sure the child nodes exist before searching them.
        If tree_explorer.SelectedNode.Expanded = False Then tree_explorer.SelectedNode.Expand()
        For Each ndi As Node In tree_explorer.SelectedNode.Nodes
            Dim childInfo As ExplorerNode = DirectCast(ndi.Tag, ExplorerNode)
            If selectedInfo.NodeID = childInfo.NodeID Then
                ' EnsureVisible scrolls the child into view before it becomes the tree's
                ' selection.
                ndi.EnsureVisible()
                tree_explorer.SelectedNode = ndi
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' The popup is rebuilt each time it opens, so it matches the selection at that moment.
    ''' </summary>
    Private Sub contextMenu_TreeAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_TreeAction.PopupOpen
        populateContextMenu(MenuSources.Tree, CType(sender, ButtonItem))
    End Sub

    ''' <summary>
    ''' Start and end are logged around the rebuild. Errors inside populateContextMenu are caught
    ''' and logged there.
    ''' </summary>
    Private Sub contextMenu_ListAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_ListAction.PopupOpen
        Try
            WriteLog("contextMenu_ListAction_PopupOpen - Start")
            populateContextMenu(MenuSources.List, CType(sender, ButtonItem))
        Catch ex As Exception
            WriteLog("contextMenu_ListAction_PopupOpen Unhandled - " & ex.ToString)
        Finally
            WriteLog("contextMenu_ListAction_PopupOpen - End")
        End Try

    End Sub
#End Region

#Region "Menu Merge Functions"

    ''' <summary>
    ''' Installs the Action header and the action toolbar into the form's bar manager once; later
    ''' calls only recompute visibility. Always returns True.
    ''' </summary>
    Public Function AddMergeItems() As Boolean
        ' Merge Main Menu Items
        If m_parentActionMenu Is Nothing Then
            ' The header goes into the first bar flagged MenuBar, at position 1, after that bar's
            ' first item.
            For Each candidateBar As DevComponents.DotNetBar.Bar In DotNetBarManagerMain.Bars
                If candidateBar.MenuBar Then
                    m_parentActionMenu = m_actionMenu.Items(0)
                    candidateBar.Items.Add(m_parentActionMenu, 1)
                    candidateBar.RecalcLayout()
                    m_parentActionMenu.Visible = m_parentActionMenu.SubItems.Count > 0
                    Exit For
                End If
            Next
        End If

        ' Merge Toolbar
        If m_parentActionToolbar Is Nothing Then
            ' Merge Toolbar Items
            m_parentActionToolbar = m_actionToolbar
            m_parentActionToolbar.RecalcLayout()
            m_parentActionToolbar.Visible = m_parentActionToolbar.Items.Count > 0
            m_parentActionToolbar.CanHide = True
            m_parentActionToolbar.GrabHandleStyle = eGrabHandleStyle.Caption
            m_parentActionToolbar.WrapItemsDock = True
            m_parentActionToolbar.WrapItemsFloat = False
            m_parentActionToolbar.DockLine = 1
            Me.DotNetBarManagerMain.Bars.Add(m_parentActionToolbar)
            m_parentActionToolbar.DockSide = eDockSide.Top
            For Each otherBar As Bar In DotNetBarManagerMain.Bars
                If otherBar IsNot m_parentActionToolbar And otherBar.DockLine = m_parentActionToolbar.DockLine Then
                    m_parentActionToolbar.DockOffset = otherBar.Size.Width
                    otherBar.DockLine = m_parentActionToolbar.DockLine
                    otherBar.RecalcLayout()
                End If
            Next
        End If

        ' Recomputing visibility lets a later call re-show items that RemoveMergeItems hid, but
        ' only when they hold entries.
        If Not m_parentActionMenu Is Nothing Then m_parentActionMenu.Visible = m_parentActionMenu.SubItems.Count > 0
        If Not m_parentActionToolbar Is Nothing Then m_parentActionToolbar.Visible = m_parentActionToolbar.Items.Count > 0


        Return True

    End Function
    ''' <summary>
    ''' Only hides the merged menu and toolbar. They stay in the bar manager, so AddMergeItems can
    ''' show them again.
    ''' </summary>
    Public Sub RemoveMergeItems()
        If Not m_parentActionMenu Is Nothing Then m_parentActionMenu.Visible = False
        If Not m_parentActionToolbar Is Nothing Then m_parentActionToolbar.Visible = False
    End Sub
#End Region


End Class
