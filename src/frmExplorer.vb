' Shows a navigation pane of data trees next to a list view that shows the rows behind the
' selected tree node, and builds action menus from the selected data objects. Each panel's tree
' starts from a root Folder. Its nodes are filled on demand from the DataTable that the parent
' node's Explorer returns from getListRows, using the shared m_explorerFilter. Selecting a node
' sets m_currentListNode, which decides the list's columns, while sort and row-filter state decide
' which rows appear and in what order. Action items come from the selected Explorer's
' PopupMenuItemCollection and are moved into a menu and toolbar that AddMergeItems places on the
' MDI parent. Dragging tree nodes moves or merges farms, paddocks and organisations, or starts a
' lab test move wizard.
Imports SoilMate.Data
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree

Public Class frmExplorer
    Implements IMdiChildMenuMerge

#Region " Localised Menu Collections "
    ''' <summary>
    ''' Every Handles clause for tree_explorer follows whichever panel tree is assigned here, so
    ''' reassigning it in navigation_Tree_ItemClick or loadTreeViews moves all tree event handling
    ''' to that panel.
    ''' </summary>
    Private WithEvents tree_explorer As DevComponents.AdvTree.AdvTree
#End Region

    ''' <summary>
    ''' One row read from an Explorer's DataTable by getTreeNodes. Index is the row's position among
    ''' the rows with distinct IDs, and populateTreeNodes sets Exists when a current tree node
    ''' already has this ID.
    ''' </summary>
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

#Region " Member Variables "

    ''' <summary>
    ''' Holds one tree per navigation panel, in the order AddNavigationPanel created them, so index
    ''' 0 is the "Trading Names" tree.
    ''' </summary>
    Private m_treeViews As New List(Of DevComponents.AdvTree.AdvTree)
    ''' <summary>
    ''' Holds the node under the mouse at the last button press, for any button. MouseUp clears it,
    ''' and only a child node whose parent lists Paddock, Farm, LabTestGroup or Organisation items
    ''' can start a drag.
    ''' </summary>
    Private m_treeDragNode As Node = Nothing
    Private m_treeDropNode As Node = Nothing
    ''' <summary>
    ''' Holds the node that currently shows m_treeDropElementStyle. Each highlight change restores
    ''' the plain tree style on it before another node is highlighted.
    ''' </summary>
    Private m_treeDropNodeLast As Node = Nothing
    ''' <summary>
    ''' Together with m_treeNodeHoverTime, tracks how long the drag cursor has stayed over one node,
    ''' so that DragOver can expand it after a second.
    ''' </summary>
    Private m_treeDropNodeHover As Node = Nothing
    Private m_treeNodeHoverTime As Date
    ''' <summary>
    ''' Holds a box of SystemInformation.DragSize centred on the mouse-down point. A drag only
    ''' starts once the pointer leaves it, and Rectangle.Empty means no drag is possible.
    ''' </summary>
    Private m_treeNodeDragBox As Rectangle
    ''' <summary>
    ''' One style object shared by all trees to mark a valid drop target. AddNavigationPanel sets
    ''' the same values on it on every call.
    ''' </summary>
    Private m_treeDropElementStyle As New DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' Holds the tree node whose rows the list shows. It is compared by reference to decide whether
    ''' the list's columns must be rebuilt, and setting it to Nothing forces a rebuild on the next
    ''' refresh.
    ''' </summary>
    Private m_currentListNode As Node = Nothing
    ''' <summary>
    ''' Holds the tree node that populateMenu and populateContextMenu treat as the menu source. It
    ''' is set on right-click and on selection, and it is cleared on every other mouse press.
    ''' </summary>
    Private m_rightClickTreeNode As Node = Nothing

    ''' <summary>
    ''' Used only to turn RTF column text into plain text: its Rtf property is set and its Text
    ''' property is read back.
    ''' </summary>
    Private m_rtbConvert As New System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Load sets this to True so that the first Enter, which follows a load that has already
    ''' refreshed the views, skips refreshCurrentViews. Enter then resets it, so every later
    ''' activation refreshes.
    ''' </summary>
    Private m_loading As Boolean = False

    Private m_dataUtil As New DataUtil
    ''' <summary>
    ''' Keyed by the Name of a type, for example "Farm". Several types share one ExplorerIcon
    ''' object, and the key "Explorer" is the fallback that GetExplorerIcon uses.
    ''' </summary>
    Private m_explorerIconCollection As New Dictionary(Of String, ExplorerIcon)
    Private m_treeFilterCollection As New List(Of TreeFilter)
    ''' <summary>
    ''' Passed to every getListRows call. Its ExplorerFilterType comes from the tree filter combo,
    ''' and clearCache is called before refreshes that follow user actions.
    ''' </summary>
    Private m_explorerFilter As New ExplorerFilter

    Private Enum MenuSources
        Tree
        List
    End Enum

#End Region

#Region " List Filter Variables "
    Public Enum SortSequences
        ASC
        DESC
    End Enum
    ''' <summary>
    ''' An empty string leaves the DataView in table order. Otherwise refreshListView builds the
    ''' sort as column plus the enum name, for example "FarmName DESC".
    ''' </summary>
    Private m_sortColumn As String = ""
    Private m_sortSequence As SortSequences = SortSequences.ASC
    ''' <summary>
    ''' A DataView.RowFilter expression from fltExplorer. loadListView clears it whenever the list
    ''' switches to another node.
    ''' </summary>
    Private m_rowFilter As String = ""
#End Region

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Icon = g_iconSoilMateExplorer

        RestoreFormSettings(Me, "", True)
    End Sub

#Region " Form Load (Start up) "

    ''' <summary>
    ''' The order matters here. createMenuToolbars must create m_actionMenu before AddMergeItems
    ''' reads its first item. The icons and filter list must exist before loadTreeViews, because
    ''' AddNavigationPanel looks up icons and binds each combo to m_treeFilterCollection.
    ''' </summary>
    Private Sub frmExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WriteLog("=====================================================================================================")
        WriteLog("SoilMate Starting")

        '============================================================================================================
        ' INITALISE MENUS
        '============================================================================================================
        createMenuToolbars()

        '============================================================================================================
        'Enable display in details format.
        '============================================================================================================
        list_Explorer.View = View.Details

        '============================================================================================================
        ' Enable full row select
        '============================================================================================================
        list_Explorer.FullRowSelect = True
        list_Explorer.HideSelection = False

        '============================================================================================================
        ' LOAD EXPLORER TREE 
        '============================================================================================================
        Me.SuspendLayout()
        populateIcons()
        populateTreeFilter()

        ' Builds every panel, selects the first tree and fills the tree and list once.
        loadTreeViews()
        Me.ResumeLayout(True)

        m_loading = True

    End Sub
    ''' <summary>
    ''' Re-queries the open tree nodes and the list each time the form is activated, so that changes
    ''' made in other windows appear.
    ''' </summary>
    Private Sub frmExplorer_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Enter
        If Not m_loading Then
            refreshCurrentViews()
        End If
        m_loading = False
    End Sub
    ''' <summary>
    ''' Saves form settings, takes the merged menu and toolbar off the parent, and stores the
    ''' navigation pane layout in navigation_tree.xml beside the executable, which loadTreeViews
    ''' reads on the next start. Any failure to save the layout is ignored.
    ''' </summary>
    Private Sub frmExplorer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        WriteLog("SoilMate Closing")
        WriteLog("=====================================================================================================")

        SaveFormSettings(Me, "")
        DisposeMergeItems()
        Try
            navigation_Tree.SaveLayout(System.IO.Path.Combine(Application.StartupPath, "navigation_tree.xml"))
        Catch
        End Try

    End Sub

#End Region

#Region " Tree View "
    ''' <summary>
    ''' Makes the selected node the menu source and rebuilds the merged Action menu. The list
    ''' columns are rebuilt only when the selection moved to another node. The node's rows are then
    ''' re-queried and the list is cleared and refilled.
    ''' </summary>
    Private Sub tree_explorer_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles tree_explorer.AfterNodeSelect

        m_rightClickTreeNode = e.Node
        populateMenu(MenuSources.Tree)

        If m_currentListNode Is Nothing OrElse Not tree_explorer.SelectedNode Is m_currentListNode Then
            m_currentListNode = tree_explorer.SelectedNode
            loadListView()
        End If
        refreshDataTable(m_currentListNode)
        refreshListView(True)
        ' FullPath joins node texts with the ">>" separator set in AddNavigationPanel, for example
        ' "Trading Names>>Smith".
        Me.Text = tree_explorer.SelectedNode.FullPath
    End Sub
    ''' <summary>
    ''' Children are loaded on demand: each expand re-queries the node's rows and reconciles its
    ''' child nodes.
    ''' </summary>
    Private Sub tree_explorer_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_explorer.BeforeExpand
        populateTreeNode(e.Node)
    End Sub

    ''' <summary>
    ''' Records a possible drag source on any button press. Only a right-click also sets the
    ''' context-menu source node.
    ''' </summary>
    Private Sub tree_explorer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseDown

        m_rightClickTreeNode = Nothing

        m_treeDragNode = tree_explorer.GetNodeAt(e.X, e.Y)

        Select Case e.Button
            Case MouseButtons.Right
                m_rightClickTreeNode = m_treeDragNode
        End Select

        If Not m_treeDragNode Is Nothing Then
            Dim dragSize As Size = SystemInformation.DragSize

            ' With a drag size of 4 x 4 and a press at (100, 50), the box spans (98, 48) to (102,
            ' 52), so moving 3 pixels to the right starts a drag.
            m_treeNodeDragBox = New Rectangle(New Point(CInt(e.X - dragSize.Width / 2), _
                    CInt(e.Y - dragSize.Height / 2)), dragSize)
        Else
            m_treeNodeDragBox = Rectangle.Empty
        End If
    End Sub
    Private Sub tree_explorer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseUp
        m_treeNodeDragBox = Rectangle.Empty
        m_treeDragNode = Nothing
    End Sub
    ''' <summary>
    ''' Starts a move drag once the left button is held and the pointer leaves the drag box. The
    ''' node's parent must list Paddock, Farm, LabTestGroup or Organisation items, and top-level
    ''' nodes never drag.
    ''' </summary>
    Private Sub tree_explorer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseMove


        If Not m_treeDragNode Is Nothing Then
            ' Which type of list produced the node is read from the parent's ExplorerNode, because
            ' populateTreeNodeNewNode builds each child from its parent's Explorer.
            If m_treeDragNode.Parent Is Nothing Then Return
            Dim explorerNode As ExplorerNode = m_treeDragNode.Parent.Tag
            If TypeOf explorerNode.NodeObject Is Paddock _
                Or TypeOf explorerNode.NodeObject Is Farm _
                Or TypeOf explorerNode.NodeObject Is LabTestGroup _
                Or TypeOf explorerNode.NodeObject Is Organisation Then

                If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                    If Not (m_treeNodeDragBox = Rectangle.Empty) And Not m_treeNodeDragBox.Contains(e.X, e.Y) Then

                        ' DoDragDrop returns only when the drag ends, and DragOver and DragDrop
                        ' run in between. The drop-tracking fields are cleared afterwards, and
                        ' both views are refreshed only when the result was Move.
                        Dim dropeffect As DragDropEffects = tree_explorer.DoDragDrop(m_treeDragNode, DragDropEffects.Move)
                        m_treeDropNode = Nothing
                        m_treeDropNodeLast = Nothing
                        m_treeDropNodeHover = Nothing

                        If dropeffect = DragDropEffects.Move Then
                            refreshCurrentViews()
                        End If

                    End If
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Switching panels detaches the list's context menu, forces the list columns to be rebuilt,
    ''' and points tree_explorer at the new panel's tree. initTree then fills that tree the first
    ''' time it is shown.
    ''' </summary>
    Private Sub navigation_Tree_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles navigation_Tree.ItemClick
        contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
        m_currentListNode = Nothing

        ' Relies on AddNavigationPanel putting the tree at index 0 of the panel's Controls, ahead
        ' of the filter combo.
        tree_explorer = CType(CType(navigation_Tree.SelectedPanel, Control).Controls(0), DevComponents.AdvTree.AdvTree)
        initTree()
        refreshCurrentViews()
    End Sub
    ''' <summary>
    ''' Added to every navigation button. Any attempt to hide a button is reversed at once, so each
    ''' panel stays reachable from its button.
    ''' </summary>
    Private Sub button_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim sendingButton As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        If Not sendingButton.Visible Then
            sendingButton.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Decides the drop effect for the node under the cursor, expands a node after a one-second
    ''' hover, and moves the drop highlight. The effect starts as None and becomes Move only for the
    ''' pairs of item types that DragDrop handles.
    ''' </summary>
    Private Sub tree_explorer_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragOver
        Try
            e.Effect = DragDropEffects.None
            ' DragEventArgs carries screen coordinates, so they are converted to tree coordinates
            ' before the hit test.
            m_treeDropNode = tree_explorer.GetNodeAt(tree_explorer.PointToClient(New Point(e.X, e.Y)))

            ' With no node under the cursor, the last highlight is removed before returning.
            If m_treeDropNode Is Nothing Then
                If e.Effect = DragDropEffects.None AndAlso Not m_treeDropNodeLast Is Nothing Then
                    m_treeDropNodeLast.FullRowBackground = False
                    m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    m_treeDropNodeLast = Nothing
                End If
                Return
            End If
            ' Both nodes need a parent, because the item type is read from the parent's
            ' ExplorerNode. A top-level node is therefore never a drop target.
            If m_treeDragNode Is Nothing Then Return
            If m_treeDropNode.Parent Is Nothing Then Return
            If m_treeDragNode.Parent Is Nothing Then Return

            Dim explorerNodeDrop As ExplorerNode = m_treeDropNode.Parent.Tag
            Dim explorerNodeDrag As ExplorerNode = m_treeDragNode.Parent.Tag

            ' Items in a Farm list accept a paddock whose third ancestor node has the same NodeID
            ' as the drop node's parent, and a farm from a list whose parent node has that same
            ' NodeID.
            If TypeOf explorerNodeDrop.NodeObject Is Farm Then
                Dim dropFarmID As Long = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID
                If TypeOf explorerNodeDrag.NodeObject Is Paddock Then
                    If CType(m_treeDragNode.Parent.Parent.Parent.Tag, ExplorerNode).NodeID = dropFarmID Then e.Effect = DragDropEffects.Move
                ElseIf TypeOf explorerNodeDrag.NodeObject Is Farm Then
                    If CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID = dropFarmID Then e.Effect = DragDropEffects.Move
                End If

            ElseIf TypeOf explorerNodeDrop.NodeObject Is Paddock Then
                ' Items in a Paddock list accept paddocks from a list with the same parent NodeID,
                ' and accept any LabTestGroup item without a check.
                Dim dropNodeID As Long = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID
                If TypeOf explorerNodeDrag.NodeObject Is Paddock Then
                    If CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID = dropNodeID Then e.Effect = DragDropEffects.Move
                ElseIf TypeOf explorerNodeDrag.NodeObject Is LabTestGroup Then
                    e.Effect = DragDropEffects.Move
                End If
            ElseIf TypeOf explorerNodeDrop.NodeObject Is Organisation Then
                ' Organisation items accept only organisations whose list has the same parent
                ' NodeID.
                Dim dropNodeID As Long = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID
                If TypeOf explorerNodeDrag.NodeObject Is Organisation Then
                    If CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID = dropNodeID Then e.Effect = DragDropEffects.Move
                End If
            End If


            ' The hover clock restarts whenever the cursor reaches another node. A node entered at
            ' 5.0 s is expanded by the first DragOver after 6.0 s, for example at 6.2 s, if it is
            ' still collapsed.
            If m_treeDropNode Is m_treeDropNodeHover Then
                If Date.Compare(m_treeNodeHoverTime.AddSeconds(1), Now) < 0 And Not m_treeDropNode.Expanded Then
                    m_treeDropNode.Expand()
                End If
            Else
                m_treeNodeHoverTime = Now
                m_treeDropNodeHover = m_treeDropNode
            End If

            ' Both branches restore the previous highlight first. Only a node that accepts the
            ' drop is then given the full-row drop style.
            If e.Effect = DragDropEffects.None Then
                If Not m_treeDropNodeLast Is Nothing Then
                    m_treeDropNodeLast.FullRowBackground = False
                    m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                End If
            Else
                If Not m_treeDropNodeLast Is Nothing Then
                    m_treeDropNodeLast.FullRowBackground = False
                    m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                End If
                m_treeDropNodeLast = m_treeDropNode
                m_treeDropNodeLast.FullRowBackground = True
                m_treeDropNodeLast.Style = m_treeDropElementStyle
            End If


        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Uses the nodes recorded by MouseDown and the last DragOver. The type pairs match those
    ''' DragOver accepts. dropNodeItemID and dragNodeItemID are the IDs of the records themselves,
    ''' and the list types come from the parents. The views are refreshed by MouseMove after
    ''' DoDragDrop returns.
    ''' </summary>
    Private Sub tree_explorer_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragDrop

        Dim explorerNodeDrop As ExplorerNode = m_treeDropNode.Parent.Tag
        Dim dropNodeParent As Explorer = explorerNodeDrop.NodeObject
        Dim dropNodeItemID As Long = CType(m_treeDropNode.Tag, ExplorerNode).NodeID

        Dim explorerNodeDrag As ExplorerNode = m_treeDragNode.Parent.Tag
        Dim dragNodeParent As Explorer = explorerNodeDrag.NodeObject
        Dim dragNodeItemID As Long = CType(m_treeDragNode.Tag, ExplorerNode).NodeID

        ' The highlight is removed before any prompt, so it is gone even when the user cancels.
        If Not m_treeDropNodeLast Is Nothing Then
            m_treeDropNodeLast.FullRowBackground = False
            m_treeDropNodeLast.Style = tree_explorer.NodeStyle
        End If

        ' A paddock dropped on a farm is moved to that farm. A farm dropped on a farm is merged
        ' into it after the user confirms. On failure, the entity's LastError is shown.
        If TypeOf dropNodeParent Is Farm Then
            If TypeOf dragNodeParent Is Paddock Then
                Dim moveNode As New Paddock
                moveNode.loadDetail(EditModes.Edit, dragNodeItemID)
                If Not moveNode.movePaddock(dropNodeItemID) Then
                    MessageBox.Show("Unable to move the selected Paddock to the desired Farm." & vbCrLf & moveNode.LastError, _
                    ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            ElseIf TypeOf dragNodeParent Is Farm Then
                Dim moveNode As New Farm
                moveNode.loadDetail(EditModes.Edit, dragNodeItemID)
                ' Answering No returns before any data is changed.
                If MessageBox.Show("Continuing with this action will cause you to lose any Growing Season Comments Associated with " & moveNode.FarmName & vbCrLf & "Do you wish to continue?", _
                    "Farm Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return

                If Not moveNode.combineFarm(dropNodeItemID) Then
                    MessageBox.Show("Unable to Combine the selected Farms." & vbCrLf & moveNode.LastError, _
                    ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        ElseIf TypeOf dropNodeParent Is Paddock Then
            If TypeOf dragNodeParent Is Paddock Then
                Dim moveNode As New Paddock
                moveNode.loadDetail(EditModes.Edit, dragNodeItemID)
                If MessageBox.Show("Continuing with this action will cause you to lose any Notes Associated with " & moveNode.PaddockName & vbCrLf & "Do you wish to continue?", _
                    "Paddock Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return

                If Not moveNode.combinePaddock(dropNodeItemID) Then
                    MessageBox.Show("Unable to Combine the selected Paddocks." & vbCrLf & moveNode.LastError, _
                    ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            ElseIf TypeOf dragNodeParent Is LabTestGroup Then
                ' Reads the lab tests of the dragged group and opens the move wizard for the first
                ' one only, with the target paddock's ID. An empty group opens nothing.
                Dim dtLabTestGroup As New Data.LabTest(Data.LabTest.KeyCols.LabTestGroupID, dragNodeItemID)
                For Each dr As DataRow In dtLabTestGroup.getListRows(Nothing).Rows
                    Dim frmLabTestMove As New frmWizardRecommendationMove(New Data.LabTest(Data.LabTest.ResultSources.RALTEVIA), CLng(dr.Item("LabTestID")), dropNodeItemID)
                    frmLabTestMove.ShowDialog()
                    Exit For
                Next dr
            End If

        ElseIf TypeOf dropNodeParent Is Organisation Then
            If TypeOf dragNodeParent Is Organisation Then
                Dim moveNode As New Organisation
                moveNode.loadDetail(EditModes.Edit, dragNodeItemID)
                If MessageBox.Show("Continuing with this action will cause you to lose any Notes Associated with " & moveNode.OrganisationName & vbCrLf & "Do you wish to continue?", _
                    "Organisation Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return

                If Not moveNode.combineOrganisation(dropNodeItemID) Then
                    MessageBox.Show("Unable to Combine the selected Organisations." & vbCrLf & moveNode.LastError, _
                    ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Runs the item type's default popup action on the double-clicked record. When no default
    ''' exists, it falls back to Explore, which selects the matching child in the tree.
    ''' </summary>
    Private Sub list_Explorer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Explorer.DoubleClick
        Try
            WriteLog("list_Explorer_DoubleClick - Start")
            If list_Explorer.SelectedItems.Count = 0 Then Exit Sub

            Dim explorerNode As ExplorerNode = CType(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
            If explorerNode Is Nothing Then Exit Sub

            Dim explorer As Explorer = explorerNode.NodeObject
            Dim itemID As Long = explorerNode.NodeID

            If explorer.PopupMenuItemCollection.DefaultPopupMenuItem Is Nothing Then
                menu_Explore_Click(sender, e)
                Exit Sub
            End If

            explorer.PopupMenuItemCollection.DefaultPopupMenuItem.ExplorerNode = explorer
            ' The record ID is narrowed to Integer because NodeIDCollection is a List(Of Integer).
            explorer.PopupMenuItemCollection.DefaultPopupMenuItem.NodeIDCollection = New List(Of Integer)(New Integer() {CInt(itemID)})
            explorer.PopupMenuItemCollection.DefaultPopupMenuItem.ClickMenuItem()

        Catch oException As Exception
            WriteLog("list_Explorer_DoubleClick Unhandled - " & oException.ToString)
        Finally
            WriteLog("list_Explorer_DoubleClick - End")
        End Try
    End Sub
    ''' <summary>
    ''' Maps the clicked column index to the column definition of the current node's object and
    ''' sorts by that column's data name. The name can differ from the caption shown in the header.
    ''' </summary>
    Private Sub list_Explorer_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles list_Explorer.ColumnClick
        Try
            WriteLog("list_Explorer_ColumnClick - Start")
            If m_currentListNode Is Nothing Then Exit Sub
            Dim explorerNode As ExplorerNode = m_currentListNode.Tag
            If explorerNode.NodeObject Is Nothing Then Exit Sub

            Dim explorerListColumn As ExplorerListColumn = explorerNode.NodeObject.getListRowsColumns()(e.Column)
            setSort(explorerListColumn.Column)
        Catch oException As Exception
            WriteLog("list_Explorer_ColumnClick Unhandled - " & oException.ToString)
        Finally
            WriteLog("list_Explorer_ColumnClick - End")
        End Try
    End Sub
    ''' <summary>
    ''' A left click on the list rebuilds the merged Action menu and toolbar for the list selection.
    ''' </summary>
    Private Sub list_Explorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Explorer.Click
        Try
            WriteLog("list_Explorer_Click - Start")
            populateMenu(MenuSources.List)
        Catch oException As Exception
            WriteLog("list_Explorer_Click Unhandled - " & oException.ToString)
        Finally
            WriteLog("list_Explorer_Click - End")
        End Try
    End Sub
    ''' <summary>
    ''' Applying a filter replaces the row filter and redraws the list from scratch.
    ''' </summary>
    Private Sub fltExplorer_FilterApplied() Handles fltExplorer.FilterApplied
        setRowFilter(fltExplorer.RowFilter)
    End Sub
    ''' <summary>
    ''' The chosen filter applies to every panel. Each tree is emptied and marked uninitialised, and
    ''' the cache is cleared. Only the current tree is rebuilt now, and the others are rebuilt by
    ''' initTree when their panel is next chosen.
    ''' </summary>
    Private Sub cboTreeFilter_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboTreeFilter.SelectionChangeCommitted

        ' No ValueMember is set on the combo, so SelectedValue is the TreeFilter item itself, and
        ' its ExplorerFilterType is read through late binding.
        m_explorerFilter.ExplorerFilterType = CType(CType(sender, System.Windows.Forms.ComboBox).SelectedValue.ExplorerFilterType, ExplorerFilterTypes)
        m_explorerFilter.clearCache()

        For Each tvwExplorer As DevComponents.AdvTree.AdvTree In m_treeViews
            CType(tvwExplorer.Tag, ExplorerNode).TreeInit = False
            tvwExplorer.Nodes.Clear()
        Next tvwExplorer

        initTree()
        refreshCurrentViews()
    End Sub
#End Region

#Region " Load Explorer Elements "

    ''' <summary>
    ''' Registers one icon pair per Explorer type. The associate calls reuse an already registered
    ''' entry, so those types share its ExplorerIcon object. Each key may be added only once,
    ''' because Dictionary.Add throws on a duplicate key.
    ''' </summary>
    Private Sub populateIcons()
        Dim thisAssm As System.Reflection.Assembly
        thisAssm = System.Reflection.Assembly.GetExecutingAssembly()

        Dim exp As New ExplorerIcon
        ' Folders differ from other types: they show a closed folder normally and an open folder
        ' when expanded.
        exp.Icon = My.Resources.ClosedFolder.ToBitmap
        exp.SelectedIcon = My.Resources.OpenFolder.ToBitmap
        m_explorerIconCollection.Add(GetType(Folder).Name, exp)

        populateIcon(GetType(Organisation))
        populateIcon(GetType(Farm))
        populateIcon(GetType(Paddock))
        ' The resource name can differ from the key. Here the icon loads from "GrowingSeason" but
        ' is stored under "SeasonYear".
        populateIcon(GetType(SeasonYear), "GrowingSeason")
        populateIcon(GetType(ManagementZone))
        populateIcon(GetType(PaddockSection))
        populateIcon(GetType(LabTestGroup))
        populateIconAssociate(GetType(LabTestGroup), GetType(Data.LabTest))
        populateIconAssociate(GetType(LabTestGroup), GetType(LabTestAnalyte))
        populateIconAssociate(GetType(LabTestGroup), GetType(RecommendationLabTest))
        populateIcon(GetType(Data.Recommendation))
        populateIconAssociate(GetType(Data.Recommendation), GetType(RecommendationGroup))
        populateIcon(GetType(GrowingSeasonCrop))
        populateIcon(GetType(Contact))
        populateIcon(GetType(EvaluationModelParameter))
        ' Stored under "Explorer". GetExplorerIcon falls back to this entry for any type without
        ' its own icon.
        populateIcon(GetType(Explorer), "SoilMateExplorer")


    End Sub
    ''' <summary>
    ''' Loads the embedded icon "SoilMate.&lt;name&gt;.ico" at 16 x 16 and uses it for both the
    ''' normal and the expanded state. With no name given, the type's Name is used, so Farm loads
    ''' "SoilMate.Farm.ico" into the key "Farm".
    ''' </summary>
    Private Sub populateIcon(ByVal [Type] As System.Type, Optional ByVal Name As String = "")
        Dim sName As String
        Dim thisAssm As System.Reflection.Assembly
        Dim exp As New ExplorerIcon
        sName = Name
        If sName = "" Then sName = [Type].Name
        thisAssm = System.Reflection.Assembly.GetExecutingAssembly()
        exp.Icon = New System.Drawing.Icon(thisAssm.GetManifestResourceStream("SoilMate." & sName & ".ico"), 16, 16).ToBitmap
        exp.SelectedIcon = exp.Icon
        m_explorerIconCollection.Add([Type].Name, exp)
    End Sub
    ''' <summary>
    ''' Points toType's key at fromType's existing entry. fromType must already be registered, or
    ''' the Item lookup throws KeyNotFoundException.
    ''' </summary>
    Private Sub populateIconAssociate(ByVal fromType As System.Type, ByVal toType As System.Type)
        m_explorerIconCollection.Add(toType.Name, m_explorerIconCollection.Item(fromType.Name))
    End Sub

    ''' <summary>
    ''' The list order is the order shown in the combo. "All" comes first so that each combo's
    ''' initial item matches the All type set on m_explorerFilter.
    ''' </summary>
    Private Sub populateTreeFilter()
        Dim exp As Data.TreeFilter

        m_explorerFilter.ExplorerFilterType = Data.ExplorerFilterTypes.All

        exp = New Data.TreeFilter(Data.ExplorerFilterTypes.All, "All")
        m_treeFilterCollection.Add(exp)

        exp = New Data.TreeFilter(Data.ExplorerFilterTypes.WorkRequired, "Work required")
        m_treeFilterCollection.Add(exp)
    End Sub


#End Region

#Region " Tree Functions "
    ''' <summary>
    ''' Builds the folder contents for the Management and Lab Test Processing panels and adds the
    ''' panels in a fixed order, some of them only under certain licence flags. It then restores the
    ''' saved pane layout when it fits, selects the first button and fills the first tree.
    ''' </summary>
    Private Sub loadTreeViews()
        Dim sAdviserName As String = m_dataUtil.getRefText("vw_Adviser_List", "AdviserID", g_currentUserAdviserID, "Name")

        Dim currentAdviser As New Data.Adviser
        Dim managementTree As New Data.Folder("", 0)
        With managementTree
            .addNode("Contacts", New Contact)
            .addNode("Growing Seasons", New SeasonYear)
            .addNode("Other Products", New OtherBlend)
            ' Licence flags decide which nodes and panels exist, so the number of panels can
            ' change between runs.
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                .addNode("Evaluation Model Parameters", New EvaluationModelParameter)
            End If
            .addNode("Current Adviser - " & sAdviserName, currentAdviser.getChildNode(g_currentUserAdviserID))
            .addNode("Advisers", currentAdviser)
        End With

        Dim labTestProcessingTree As New Folder("", 0)
        With labTestProcessingTree
            .addNode("Sample Logging", New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged))
            .addNode("Unmatched Lab Tests", New Data.LabTest(Data.LabTest.ResultSources.SoilMate))
            .addNode("Lab Tests Matched", New LabTestPrelogged(LabTestPrelogged.ListModes.Matched))
        End With


        ' Panels built from a single Explorer get a root folder named after the panel. The two
        ' Folder panels show their folder's nodes directly at the top level.
        AddNavigationPanel("Trading Names", New Organisation, , True)

        If g_currentUserLicenceDetail.ShowSMEA() Then
            AddNavigationPanel("Lab Test Processing - All", labTestProcessingTree, My.Resources.SoilMate.ToBitmap(), False)
        End If
        AddNavigationPanel("Lab Tests - All", New LabTestGroup, , True)
        AddNavigationPanel("Recommendations", New Data.Recommendation, , True)
        AddNavigationPanel("Management", managementTree, g_iconManagementFolder.ToBitmap, False)

        navigation_Tree.RecalcLayout()

        ' Set to False only when the saved layout was applied.
        Dim boolRebuildMenu As Boolean = True

        Try
            Dim strXMLPath As String = System.IO.Path.Combine(Application.StartupPath, "navigation_tree.xml")

            Dim doc As New System.Xml.XmlDocument
            doc.Load(strXMLPath)
            Dim navigationNodes As System.Xml.XmlNodeList = doc.GetElementsByTagName("navigationbar")

            ' The saved layout is used only when its navigationbar element has one child per
            ' current panel. A missing or unreadable file, or a layout without that element,
            ' throws, and the exception is caught here, so the default layout is kept.
            If navigationNodes(0).ChildNodes.Count = navigation_Tree.Items.Count Then
                boolRebuildMenu = False
                navigation_Tree.LoadLayout(strXMLPath)

                ' All buttons are made visible after the layout loads, so a button hidden in the
                ' saved layout still shows.
                For Each button As ButtonItem In navigation_Tree.Items
                    button.Visible = True
                Next button
            End If

        Catch ex As Exception

        End Try

        ' Without a usable saved layout, ShowMoreButtons is called once for each panel.
        If boolRebuildMenu Then
            For Each button As ButtonItem In navigation_Tree.Items
                navigation_Tree.NavigationBar.ShowMoreButtons()
            Next button

            navigation_Tree.RecalcLayout()
        End If

        CType(navigation_Tree.Items.Item(0), ButtonItem).Checked = True

        Application.DoEvents()

        ' m_treeViews(0) is the tree added first, the "Trading Names" tree. initTree then fills it
        ' and refreshCurrentViews fills the list.
        tree_explorer = m_treeViews(0)
        initTree()
        refreshCurrentViews()


    End Sub

    ''' <summary>
    ''' Creates a navigation button, its panel, a filter combo and an AdvTree, and links them. The
    ''' tree's Tag holds a root ExplorerNode for initTree. The tree is also added to m_treeViews,
    ''' whose order matches the order of the calls.
    ''' </summary>
    Private Sub AddNavigationPanel(ByVal Name As String, ByVal Explorer As Explorer, _
        Optional ByVal CustomIcon As Bitmap = Nothing, Optional ByVal CreateRootFolder As Boolean = True)

        Dim bi As New DevComponents.DotNetBar.ButtonItem
        Dim panel As New DevComponents.DotNetBar.NavigationPanePanel
        Dim tree As New DevComponents.AdvTree.AdvTree
        Dim combo As New System.Windows.Forms.ComboBox

        With panel
            .Controls.Add(tree)
            .Controls.Add(combo)
            ' Index 0 puts the tree in front of the combo. Docking is applied from the back of the
            ' z-order, so the combo takes the top edge first and the tree fills the space below.
            ' navigation_Tree_ItemClick also reads the tree from this index.
            .Controls.SetChildIndex(tree, 0)
            .Dock = System.Windows.Forms.DockStyle.Fill
            .DockPadding.Left = 1
            .DockPadding.Right = 1
            .DockPadding.Top = 1
            .Name = "NavigationPanePanel_" & Name
            .ParentItem = bi
            .Style.Alignment = System.Drawing.StringAlignment.Center
            .Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
            .Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
            .Style.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
            .Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
            .Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
            .Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
            .Style.GradientAngle = 90
            .StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
            .StyleMouseOver.Alignment = System.Drawing.StringAlignment.Center
        End With

        ' With the fallback entry registered, this finds an icon for any Explorer, and it is used
        ' only when no CustomIcon is passed.
        Dim explorerIcon As ExplorerIcon = GetExplorerIcon(Explorer)

        With bi
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            .Checked = True
            Dim bmpIcon As Bitmap
            If CustomIcon Is Nothing Then bmpIcon = explorerIcon.Icon Else bmpIcon = CustomIcon
            ' The chosen image is drawn into a new 16 x 16 bitmap, so an image of any size appears
            ' at button size.
            Dim bmpUseIcon As New Bitmap(16, 16)
            Dim g As Graphics = Graphics.FromImage(bmpUseIcon)
            g.DrawImage(bmpIcon, 0, 0, 16, 16)
            g.Dispose()
            .Image = bmpUseIcon
            .Name = "ButtonItem_" & Name
            ' All navigation buttons share one option group, so checking one button unchecks the
            ' others.
            .OptionGroup = "navBar"
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
            .Text = Name
            .Tooltip = Name
            AddHandler .VisibleChanged, AddressOf button_VisibleChanged
        End With

        With combo
            .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            .Dock = System.Windows.Forms.DockStyle.Top
            .Name = "ComboTreeFilter_" & Name
            ' Every combo binds to the same TreeFilter list, which populateTreeFilter must have
            ' filled before this point.
            .DataSource = m_treeFilterCollection
            AddHandler .SelectionChangeCommitted, AddressOf cboTreeFilter_SelectionChangeCommitted
        End With

        Dim rootFolder As Folder
        ' With CreateRootFolder set, the Explorer is wrapped in a new Folder under the panel name,
        ' giving a single top node. Otherwise the Explorer must itself be a Folder, or the CType
        ' throws InvalidCastException.
        If CreateRootFolder Then
            rootFolder = New Folder("", 0)
            rootFolder.addNode(Name, Explorer)
        Else
            rootFolder = CType(Explorer, Folder)
        End If

        Dim rootNode As New ExplorerNode
        With rootNode
            .NodeID = 0
            .NodeObject = rootFolder
            ' initTree expands the first top node only for wrapped panels, so the single root
            ' opens to show its items.
            .Expand = CreateRootFolder
            .TreeInit = False
        End With

        Dim treeStyle As New DevComponents.DotNetBar.ElementStyle
        With treeStyle
            .Name = "ElementStyle"
            .TextColor = SystemColors.ControlText
        End With

        With m_treeDropElementStyle
            .BackColor = Color.White
            .BackColor2 = Color.FromArgb(228, 228, 240)
            .BackColorGradientAngle = 90
            .BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
            .BorderColor = Color.DarkGray
            .BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
            .BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
            .BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
            .CornerDiameter = 4
            .Name = "TreeDropElementStyle"
            .TextColor = Color.Black
        End With

        With tree
            .BackColor = System.Drawing.SystemColors.Window
            .BackgroundStyle.Class = "TreeBorderKey"
            .Dock = System.Windows.Forms.DockStyle.Fill
            ' The tree's own node dragging is off, so moves are handled only by the MouseMove,
            ' DragOver and DragDrop handlers in this form.
            .DragDropEnabled = False
            .ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Modern
            .ExpandWidth = 14
            .HotTracking = True
            .LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
            .Location = New System.Drawing.Point(0, 0)
            .Name = "TreeView_" & Name
            .NodeStyle = treeStyle
            ' This separator appears in FullPath, which becomes the form title.
            .PathSeparator = ">>"
            .Size = New System.Drawing.Size(405, 346)
            .Styles.Add(treeStyle)
            .SuspendPaint = False
            .TabIndex = 22
            .Text = ""
            .TabIndex = 1
            .Dock = System.Windows.Forms.DockStyle.Fill
            .Tag = rootNode
        End With

        ' Attaches the shared tree context menu, whose PopupOpen handler fills it for
        ' m_rightClickTreeNode.
        contextMenu_Bar.SetContextMenuEx(tree, contextMenu_TreeAction)

        m_treeViews.Add(tree)

        navigation_Tree.Items.Add(bi)
        navigation_Tree.Controls.Add(panel)
    End Sub

    ''' <summary>
    ''' Re-queries every expanded node of the current tree and the selected node's children. It
    ''' rebuilds the list columns only if the selection changed, then updates the list in place
    ''' without clearing it.
    ''' </summary>
    Public Sub refreshCurrentViews()
        Cursor.Current = Cursors.WaitCursor
        contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
        refreshTreeExpandedNodes()

        If tree_explorer Is Nothing OrElse tree_explorer.SelectedNode Is Nothing Then
            Text = ""
        Else
            Text = tree_explorer.SelectedNode.FullPath
            populateTreeNode(tree_explorer.SelectedNode)

            ' The same reference check as in AfterNodeSelect. loadListView also resets the sort
            ' and filter, so a refresh of the same node keeps them.
            If m_currentListNode Is Nothing OrElse Not tree_explorer.SelectedNode Is m_currentListNode Then
                m_currentListNode = tree_explorer.SelectedNode
                loadListView()
            End If
            ' False keeps existing list items and reconciles them, so rows that did not change
            ' keep their place.
            refreshListView(False)

            tree_explorer.SelectedNode.EnsureVisible()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Public Sub refreshStyleThemeAware()
        dotnetbar_ActionMenu.Style = g_DotNetBarStyle
        dotnetbar_ActionMenu.ThemeAware = g_ThemeAware
    End Sub

    ''' <summary>
    ''' On a tree's first use, its top-level nodes are created from the root Folder's rows and the
    ''' first node is selected. Selecting fires AfterNodeSelect, which fills the list.
    ''' </summary>
    Private Sub initTree()
        Dim rootNode As ExplorerNode = CType(tree_explorer.Tag, ExplorerNode)

        ' TreeInit becomes True only after the rows were read, so a failed query is retried the
        ' next time this runs.
        If Not rootNode.TreeInit Then
            Dim treeItemCollection As List(Of TreeItem) = Nothing
            Dim treeItemIDCollection As Dictionary(Of Integer, TreeItem) = Nothing

            If getTreeNodes(rootNode, treeItemCollection, treeItemIDCollection) Then
                For Each item As TreeItem In treeItemCollection
                    tree_explorer.Nodes.Add(populateTreeNodeNewNode(item.ID, item.Text, rootNode.NodeObject))
                Next item

                If tree_explorer.Nodes.Count > 0 Then
                    tree_explorer.SelectedNode = tree_explorer.Nodes(0)
                    If rootNode.Expand Then
                        tree_explorer.SelectedNode.Expand()
                    End If
                End If
                rootNode.TreeInit = True
            End If

        ElseIf tree_explorer.SelectedNode Is Nothing Then
            ' An already filled tree that lost its selection gets its first node selected again.
            tree_explorer.SelectedNode = tree_explorer.Nodes(0)
        End If

        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Starts the recursive refresh from the current tree's top-level nodes. It does nothing before
    ''' any tree is assigned.
    ''' </summary>
    Private Sub refreshTreeExpandedNodes()
        If tree_explorer Is Nothing Then Exit Sub
        refreshTreeExpandedNodes(tree_explorer.Nodes)
    End Sub
    ''' <summary>
    ''' Only open branches are re-queried and reconciled. A collapsed node's children are rebuilt by
    ''' BeforeExpand when it opens again.
    ''' </summary>
    Private Sub refreshTreeExpandedNodes(ByVal NodeCollection As NodeCollection)
        If NodeCollection Is Nothing Then Exit Sub
        For Each treeNode As Node In NodeCollection
            If treeNode.Expanded Then
                ' Do the base refresh.
                populateTreeNode(treeNode)
                refreshTreeExpandedNodes(treeNode.Nodes)

            ElseIf treeNode Is tree_explorer.SelectedNode Then
                ' A collapsed but selected node still needs fresh rows, because the list is filled
                ' from its DataTable.
                refreshDataTable(treeNode)

            End If
        Next treeNode
    End Sub

    Private Sub refreshDataTable(ByVal parentNode As Node)
        If parentNode Is Nothing Then Exit Sub
        Dim explorerNode As ExplorerNode = CType(parentNode.Tag, ExplorerNode)
        refreshDataTable(explorerNode)
    End Sub
    ''' <summary>
    ''' Stores the freshly queried rows on the ExplorerNode. dt set to Nothing marks a failed query,
    ''' which is reported with the object's LastError and which callers check.
    ''' </summary>
    Private Sub refreshDataTable(ByVal ExplorerNode As ExplorerNode)
        If ExplorerNode Is Nothing Then Exit Sub
        If ExplorerNode.NodeObject Is Nothing Then Exit Sub
        ExplorerNode.dt = ExplorerNode.NodeObject.getListRows(m_explorerFilter)
        If ExplorerNode.dt Is Nothing _
        Then MsgBox("Unable to display tree node for object " & ExplorerNode.NodeObject.GetType.ToString & vbCrLf & "Error: " & ExplorerNode.NodeObject.LastError)
    End Sub

    ''' <summary>
    ''' Re-queries the node's rows and reconciles its child nodes, with the wait cursor showing and
    ''' tree layout suspended. Nodes without a Tag are skipped.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As Node)
        If parentNode.Tag Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        tree_explorer.SuspendLayout()

        refreshDataTable(parentNode)
        populateTreeNodes(parentNode)

        tree_explorer.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Updates the child nodes to match the current rows while keeping the nodes that still exist,
    ''' along with their expanded state and children. Kept nodes are not reordered. For example,
    ''' children [A, C] and rows [C, A] stay as [A, C].
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As Node)
        Dim rootNode As ExplorerNode = CType(parentNode.Tag, ExplorerNode)
        If rootNode Is Nothing Then Exit Sub
        Dim nodeCollectionExisting As NodeCollection = parentNode.Nodes
        Dim treeItemCollection As List(Of TreeItem) = Nothing
        Dim treeItemIDCollection As Dictionary(Of Integer, TreeItem) = Nothing

        If Not getTreeNodes(rootNode, treeItemCollection, treeItemIDCollection) Then Exit Sub

        ' The loop runs backwards so that RemoveAt does not shift the indexes still to be visited.
        ' A node whose ID is no longer in the rows is removed and its Tag cleared. A node whose ID
        ' is still there only has its text updated.
        For index As Integer = nodeCollectionExisting.Count - 1 To 0 Step -1
            Dim objNode As Node = nodeCollectionExisting(index)
            Dim item As TreeItem
            Dim intNodeID As Integer

            If objNode.Tag IsNot Nothing Then
                Dim explorerNode As ExplorerNode

                explorerNode = CType(objNode.Tag, ExplorerNode)
                intNodeID = explorerNode.NodeID
                If treeItemIDCollection.ContainsKey(intNodeID) Then
                    item = treeItemIDCollection(intNodeID)
                    item.Exists = True
                    If objNode.Text <> item.Text Then objNode.Text = item.Text

                Else
                    objNode.Tag = Nothing
                    nodeCollectionExisting.RemoveAt(index)
                End If
            End If
        Next index

        ' New items are inserted at their row position. For example, children [A(1), B(2), C(3)]
        ' and rows [A, D(4), C] first lose B, then D (index 1) is inserted to give [A, D, C]. An
        ' index past the end appends.
        For Each item As TreeItem In treeItemCollection
            If item.Exists Then Continue For
            If item.Index >= nodeCollectionExisting.Count Then
                nodeCollectionExisting.Add(populateTreeNodeNewNode(item.ID, item.Text, rootNode.NodeObject))
            Else
                nodeCollectionExisting.Insert(item.Index, populateTreeNodeNewNode(item.ID, item.Text, rootNode.NodeObject))
            End If
        Next item

    End Sub
    ''' <summary>
    ''' Re-queries the node's rows and returns them as TreeItems, both in row order and by ID. The
    ''' function returns False only when the query failed, and both ByRef collections are replaced
    ''' with new ones even then.
    ''' </summary>
    Private Function getTreeNodes(ByVal ExplorerNode As ExplorerNode, ByRef TreeItemCollection As List(Of TreeItem), ByRef TreeItemIDCollection As Dictionary(Of Integer, TreeItem)) As Boolean

        TreeItemCollection = New List(Of TreeItem)
        TreeItemIDCollection = New Dictionary(Of Integer, TreeItem)

        refreshDataTable(ExplorerNode)
        If ExplorerNode.dt Is Nothing Then Return False

        Dim intIndex As Integer = 0
        ' The ID comes from the column named by getColumnID and the text from the column named by
        ' getColumnName. A repeated ID is skipped, so the first row wins and Index counts only
        ' distinct IDs.
        For Each dr As DataRow In ExplorerNode.dt.Rows
            Dim lngID As Long = CType(dr(ExplorerNode.NodeObject.getColumnID), Long)
            If TreeItemIDCollection.ContainsKey(lngID) Then Continue For
            Dim strText As String
            Try
                ' Appending "" turns a DBNull name into an empty string. A missing name column is
                ' shown as an "Error: column(type)" node instead of failing the whole list.
                strText = dr(ExplorerNode.NodeObject.getColumnName) & ""
            Catch oException As Exception
                strText = "Error: " & ExplorerNode.NodeObject.getColumnName & "(" & ExplorerNode.NodeObject.GetType.ToString & ")"
            End Try
            Dim item As New TreeItem(lngID, strText, intIndex)
            TreeItemCollection.Add(item)
            TreeItemIDCollection.Add(lngID, item)
            intIndex += 1
        Next dr

        Return True
    End Function
    ''' <summary>
    ''' Builds a tree node for one row. The child's Explorer comes from the parent's Explorer
    ''' through getChildNode, and the icon comes from the parent's type, so all items in a list
    ''' share the icon of that list's type.
    ''' </summary>
    Private Function populateTreeNodeNewNode(ByVal NodeID As Long, ByVal NodeText As String, ByVal explorer As Explorer) As Node
        Dim explorerNode As New ExplorerNode

        ' CInt throws OverflowException for IDs outside the Integer range.
        explorerNode.NodeID = CInt(NodeID)
        explorerNode.NodeObject = explorer.getChildNode(NodeID)

        Dim treeNode As New Node
        treeNode.Text = NodeText
        treeNode.Tag = explorerNode
        ' The expander is always shown, because the children are unknown until BeforeExpand
        ' queries them.
        treeNode.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible

        Dim explorerIcon As ExplorerIcon = GetExplorerIcon(explorer)
        treeNode.Image = explorerIcon.Icon
        treeNode.ImageExpanded = explorerIcon.SelectedIcon

        Return treeNode
    End Function
    ''' <summary>
    ''' Looks up the icon by the object's exact type name, then by the "Explorer" fallback, and
    ''' returns Nothing only when neither is registered.
    ''' </summary>
    Private Function GetExplorerIcon(ByVal explorer As Explorer) As ExplorerIcon
        If m_explorerIconCollection.ContainsKey(explorer.GetType.Name) Then
            Return m_explorerIconCollection.Item(explorer.GetType.Name)
        ElseIf m_explorerIconCollection.ContainsKey(GetType(Explorer).Name) Then
            Return m_explorerIconCollection.Item(GetType(Explorer).Name)
        Else
            Return Nothing
        End If
    End Function
#End Region

#Region " ListView "
    ''' <summary>
    ''' Clears the list's columns and items and rebuilds the columns for the current node's object.
    ''' A node without its own object uses its parent's object. Sort and filter are reset for each
    ''' new node.
    ''' </summary>
    Private Sub loadListView()
        System.Windows.Forms.Application.DoEvents()
        contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
        list_Explorer.Clear()

        If m_currentListNode Is Nothing Then Exit Sub
        Dim explorerNode As ExplorerNode = m_currentListNode.Tag
        If explorerNode Is Nothing Then
            Me.label_ExplorerStatus.Text = ""
            Exit Sub
        End If
        If explorerNode.NodeObject Is Nothing Then explorerNode = m_currentListNode.Parent.Tag
        If explorerNode Is Nothing Then
            Me.label_ExplorerStatus.Text = ""
            Exit Sub
        End If

        ' The status shows the object's NodeName with "s" added, for example "Farms", until
        ' refreshListView adds the count.
        Me.label_ExplorerStatus.Text = explorerNode.NodeObject.NodeName & "s"

        ' The filter control receives the columns before the null check, so it also gets Nothing
        ' when the object defines no columns.
        Dim explorerListColumnCollection As ExplorerListColumnCollection = explorerNode.NodeObject.getListRowsColumns
        Me.fltExplorer.ExplorerListColumnCollection = explorerListColumnCollection
        If explorerListColumnCollection Is Nothing Then
            MsgBox("Explorer columns not defined for object " & explorerNode.NodeObject.GetType.ToString)
            Exit Sub
        End If

        m_sortColumn = ""
        m_sortSequence = SortSequences.ASC
        m_rowFilter = ""

        For Each col As ExplorerListColumn In explorerListColumnCollection
            list_Explorer.Columns.Add(col.Caption, col.Width, col.Alignment)
        Next col

    End Sub
    ''' <summary>
    ''' Clicking the sorted column again flips the direction, and another column starts ascending.
    ''' For example, Name, Name, Date gives "Name ASC", then "Name DESC", then "Date ASC".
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

        refreshListView(True)
    End Sub
    ''' <summary>
    ''' The items are cleared first, because the filtered rows can differ from the displayed ones at
    ''' any position.
    ''' </summary>
    Private Sub setRowFilter(ByVal RowFilter As String)
        m_rowFilter = RowFilter
        list_Explorer.Items.Clear()
        refreshListView(True)
    End Sub
    ''' <summary>
    ''' Fills the list from the node's stored DataTable through a DataView with the current sort and
    ''' filter. Each view row is reconciled with the item at the same index by updateListItem, and
    ''' items beyond the row count are removed. ClearList forces every item to be rebuilt.
    ''' </summary>
    Private Sub refreshListView(ByVal ClearList As Boolean)
        Try
            Cursor.Current = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            ' The list context menu is detached while items change. The Finally block reattaches
            ' it, even after an early exit.
            contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
            If ClearList Then list_Explorer.Items.Clear()

            If m_currentListNode Is Nothing OrElse m_currentListNode.Tag Is Nothing Then Exit Sub
            Dim explorerNode As ExplorerNode = m_currentListNode.Tag
            ' Matches loadListView: a node without its own object shows its parent's rows.
            If explorerNode.NodeObject Is Nothing Then explorerNode = m_currentListNode.Parent.Tag
            If explorerNode Is Nothing OrElse explorerNode.dt Is Nothing Then
                label_ExplorerStatus.Text = ""
                Exit Sub
            End If

            Dim explorerListColumnCollection As ExplorerListColumnCollection = explorerNode.NodeObject.getListRowsColumns
            Dim dv As New System.Data.DataView(explorerNode.dt)
            If m_sortColumn = "" Then
                dv.Sort = ""
            Else
                dv.Sort = m_sortColumn & " " & m_sortSequence.ToString
            End If
            dv.RowFilter = m_rowFilter

            ' With 1 row the status reads "Farms - 1 item listed", and with 3 rows it reads "Farms
            ' - 3 items listed".
            Dim strStatusText As String = explorerNode.NodeObject.NodeName & "s - " & CStr(dv.Count) & " item"
            If dv.Count <> 1 Then strStatusText &= "s"
            strStatusText &= " listed"
            label_ExplorerStatus.Text = strStatusText

            Dim intIndex As Integer, intRowMax As Integer
            Dim dr As DataRow

            list_Explorer.BeginUpdate()

            intRowMax = dv.Count - 1
            For intIndex = 0 To intRowMax
                dr = dv.Item(intIndex).Row
                updateListItem(explorerNode, intIndex, dr, explorerListColumnCollection)
            Next intIndex

            ' For example, 5 old items and 3 view rows leave items 3 and 4 to be removed here.
            Dim intCount As Integer = intRowMax + 1
            While list_Explorer.Items.Count > intCount
                list_Explorer.Items.RemoveAt(intCount)
            End While

            list_Explorer.EndUpdate()
        Finally
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.Default
            contextMenu_Bar.SetContextMenuEx(list_Explorer, contextMenu_ListAction)
        End Try
    End Sub
    ''' <summary>
    ''' Brings the list item at position row into line with one data row. It searches forward for an
    ''' item with the same key. If found, the items in between are dropped and only the changed
    ''' cells are rewritten. Otherwise a new item is inserted at row, or appended when row is past
    ''' the end.
    ''' </summary>
    Private Sub updateListItem(ByVal explorerNode As ExplorerNode, ByVal row As Integer, ByVal dr As DataRow, ByVal explorerListColumnCollection As ExplorerListColumnCollection)
        Dim listItem As System.Windows.Forms.ListViewItem = Nothing
        Dim newListNode As ExplorerNode = Nothing
        Dim newIndex As Boolean = False

        ' The key comes from the column named by NodeKeyName, not from getColumnID.
        Dim lngItemID As Long = CLng(dr(explorerNode.NodeObject.NodeKeyName))
        If row < list_Explorer.Items.Count Then
            Dim rowSearch As Integer
            For rowSearch = row To list_Explorer.Items.Count - 1
                listItem = list_Explorer.Items(rowSearch)
                newListNode = listItem.Tag
                If newListNode.NodeID = lngItemID Then
                    Exit For
                Else
                    newListNode = Nothing
                End If
            Next rowSearch

            If newListNode Is Nothing Then
                newIndex = True
            Else
                ' Each pass removes the item at row and moves rowSearch down one, until the found
                ' item sits at row. For example, list [1, 2, 3, 4] and rows [1, 3, 4] remove item
                ' 2 when row 1 matches ID 3 at index 2.
                Do Until rowSearch = row
                    list_Explorer.Items.RemoveAt(row)
                    rowSearch -= 1
                Loop

                ' An item that moved earlier in the order is found later in the search. For list
                ' [1, 2, 3] and rows [3, 1, 2], items 1 and 2 are dropped at row 0 and then added
                ' back as new items.
                For Each explorerListColumn As ExplorerListColumn In explorerListColumnCollection
                    Dim strText As String
                    Try
                        strText = dr(explorerListColumn.Column) & ""
                        ' RTF columns are converted to plain text through m_rtbConvert. Any
                        ' failure, including invalid RTF, which the Rtf setter rejects, shows
                        ' "#Error" in the cell.
                        If explorerListColumn.FilterColumnType = FilterColumnTypes.RTF Then
                            m_rtbConvert.Rtf = strText
                            strText = m_rtbConvert.Text
                        End If
                    Catch
                        strText = "#Error"
                    End Try
                    ' SubItems(0) is the item's own text, so the column's index maps directly to
                    ' its cell.
                    Dim listSubItem As ListViewItem.ListViewSubItem = listItem.SubItems(explorerListColumnCollection.IndexOf(explorerListColumn))
                    If listSubItem.Text <> strText Then listSubItem.Text = strText
                Next explorerListColumn
                Exit Sub
            End If
        End If

        newListNode = New ExplorerNode
        newListNode.NodeID = CInt(lngItemID)
        ' Each list item carries the list's own Explorer together with its row key, so menu
        ' actions run against the list object with the selected IDs.
        newListNode.NodeObject = explorerNode.NodeObject

        For Each explorerListColumn As ExplorerListColumn In explorerListColumnCollection
            ' The first column becomes the item text and each later column is added as a sub-item
            ' in order.
            If explorerListColumnCollection.IndexOf(explorerListColumn) = 0 Then
                If newIndex Then
                    listItem = list_Explorer.Items.Insert(row, dr(explorerListColumn.Column) & "")
                Else
                    listItem = list_Explorer.Items.Add(dr(explorerListColumn.Column) & "")
                End If
                listItem.Tag = newListNode
            Else
                Dim strText As String
                Try
                    strText = dr(explorerListColumn.Column) & ""
                    If explorerListColumn.FilterColumnType = FilterColumnTypes.RTF Then
                        m_rtbConvert.Rtf = strText
                        strText = m_rtbConvert.Text
                    End If
                Catch
                    strText = "#Error"
                End Try
                listItem.SubItems.Add(strText)
            End If
        Next explorerListColumn
    End Sub
#End Region

#Region " Menu - Populate Context Menu "
    ''' <summary>
    ''' Decides the selected Explorer and record IDs from the given source and rebuilds the Action
    ''' items and toolbar buttons. It then moves them into the merged parent menu and toolbar and
    ''' shows each only when it has items.
    ''' </summary>
    Private Sub populateMenu(ByVal source As MenuSources)
        Try
            Dim selectedObject As Explorer = Nothing
            Dim selectedIDs As New List(Of Integer)

            Me.SuspendLayout()

            Select Case source
                Case MenuSources.Tree
                    If m_rightClickTreeNode Is Nothing Then
                        selectedObject = Nothing
                    ElseIf m_rightClickTreeNode.Parent Is Nothing Then
                        ' A top-level node offers its own object's actions and selects no records.
                        selectedObject = CType(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                    Else
                        selectedObject = CType(m_rightClickTreeNode.Parent.Tag, ExplorerNode).NodeObject
                        ' A node inside a Folder stands for a list rather than a record, so it
                        ' offers its own object's actions. Any other node is a record of its
                        ' parent's list, so it offers the parent's actions on that node's ID.
                        If TypeOf selectedObject Is Folder Then
                            selectedObject = CType(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                        Else
                            selectedIDs.Add(CType(m_rightClickTreeNode.Tag, ExplorerNode).NodeID)
                        End If
                    End If

                Case MenuSources.List
                    If list_Explorer.SelectedItems.Count < 1 Then
                        ' With nothing selected in the list, the tree's selected node supplies the
                        ' object and no records.
                        selectedObject = CType(tree_explorer.SelectedNode.Tag, ExplorerNode).NodeObject
                    Else
                        Dim explorerNode As ExplorerNode = CType(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
                        If explorerNode Is Nothing Then
                            Exit Sub
                        Else
                            selectedObject = explorerNode.NodeObject
                            ' All selected items are taken to belong to the first item's Explorer,
                            ' since the list shows one object's rows.
                            For Each listItem As Object In list_Explorer.SelectedItems
                                selectedIDs.Add(listItem.tag.NodeID)
                            Next
                        End If
                    End If

            End Select

            Dim contextMenu_Action As DevComponents.DotNetBar.ButtonItem

            ' Returns a fresh Action item on a new m_actionMenu and also replaces m_actionToolbar,
            ' so the items are first built away from the merged parents.
            contextMenu_Action = createMenuToolbars()

            Dim buttonMenuItem As DevComponents.DotNetBar.ButtonItem
            Dim buttonToolbarItem As DevComponents.DotNetBar.ButtonItem

            ' Returning here leaves the merged menu and toolbar with their previous items.
            If selectedObject Is Nothing Then Return


            For Each propMenu As PopupMenuItem In selectedObject.PopupMenuItemCollection
                ' An item is shown when it needs no selection, or when at least one ID is
                ' selected. An item that needs a selection but has no multi-select is hidden when
                ' more than one ID is selected, for example when 3 list items are selected.
                If propMenu.RequireSelection = False Or selectedIDs.Count > 0 Then
                    If propMenu.RequireSelection AndAlso Not propMenu.HasMultiSelect AndAlso selectedIDs.Count > 1 Then Continue For


                    buttonMenuItem = New DevComponents.DotNetBar.ButtonItem("button_" & propMenu.Text, propMenu.Text)
                    buttonMenuItem.Icon = propMenu.Icon
                    buttonMenuItem.BeginGroup = propMenu.BeginNewGroup
                    AddHandler buttonMenuItem.Click, AddressOf dotnetbar_ActionMenu_ItemClick
                    ' The PopupMenuItem objects belong to the Explorer and are changed in place,
                    ' so the build that ran last decides which object and IDs a click acts on. The
                    ' same applies to populateContextMenu.
                    propMenu.ExplorerNode = selectedObject
                    propMenu.NodeIDCollection = selectedIDs
                    buttonMenuItem.Tag = propMenu
                    contextMenu_Action.SubItems.Add(buttonMenuItem)

                    ' Only items flagged for the toolbar also get an icon button, which shows the
                    ' item text as its tooltip.
                    If propMenu.ShowInToolbar Then
                        buttonToolbarItem = New DevComponents.DotNetBar.ButtonItem("button_toolbar_" & propMenu.Text)
                        buttonToolbarItem.Icon = propMenu.Icon
                        buttonToolbarItem.Visible = True
                        buttonToolbarItem.Tooltip = propMenu.Text
                        buttonToolbarItem.BeginGroup = propMenu.BeginNewGroup
                        AddHandler buttonToolbarItem.Click, AddressOf dotnetbar_ActionMenu_ItemClick
                        buttonToolbarItem.Tag = propMenu
                        m_actionToolbar.Items.Add(buttonToolbarItem)

                    End If
                End If
            Next propMenu

            ' A Refresh item is always added for the source. The list's Explore item appears only
            ' when exactly one record is selected.
            Select Case source
                Case MenuSources.Tree
                    buttonMenuItem = New DevComponents.DotNetBar.ButtonItem("button_RefreshTree", "Refresh")
                    buttonMenuItem.Icon = g_iconRefresh
                    buttonMenuItem.BeginGroup = True
                    AddHandler buttonMenuItem.Click, AddressOf menu_RefreshTree_Click
                    contextMenu_Action.SubItems.Add(buttonMenuItem)

                Case MenuSources.List
                    buttonMenuItem = New DevComponents.DotNetBar.ButtonItem("button_RefreshList", "Refresh")
                    buttonMenuItem.Icon = g_iconRefresh
                    buttonMenuItem.BeginGroup = True
                    AddHandler buttonMenuItem.Click, AddressOf menu_RefreshList_Click
                    contextMenu_Action.SubItems.Add(buttonMenuItem)

                    If selectedIDs.Count = 1 Then
                        buttonMenuItem = New DevComponents.DotNetBar.ButtonItem("button_Explore", "Explore")
                        buttonMenuItem.Icon = g_iconExplorer
                        AddHandler buttonMenuItem.Click, AddressOf menu_Explore_Click
                        contextMenu_Action.SubItems.Add(buttonMenuItem)
                    End If

            End Select

            ' Replaces the merged menu's items with the new ones, always moving the item at index
            ' 0. The loop relies on each Add taking the item out of contextMenu_Action.
            If Not m_parentActionMenu Is Nothing Then
                m_parentActionMenu.SubItems.Clear()

                While contextMenu_Action.SubItems.Count > 0
                    m_parentActionMenu.SubItems.Add(contextMenu_Action.SubItems.Item(0))
                End While
                m_parentActionMenu.Visible = m_parentActionMenu.SubItems.Count > 0
            End If

            ' Moves the toolbar buttons into the toolbar that AddMergeItems added to the parent,
            ' in the same way.
            If Not m_parentActionToolbar Is Nothing Then
                m_parentActionToolbar.Items.Clear()

                While m_actionToolbar.Items.Count > 0
                    m_parentActionToolbar.Items.Add(m_actionToolbar.Items.Item(0))
                End While
                m_parentActionToolbar.Visible = m_parentActionToolbar.Items.Count > 0
                m_parentActionToolbar.RecalcLayout()

            End If

        Finally
            Me.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' Both bars are replaced on every createMenuToolbars call. The merged parents keep the Action
    ''' item and bar that existed when AddMergeItems first ran.
    ''' </summary>
    Private m_actionMenu As DevComponents.DotNetBar.Bar
    Private m_actionToolbar As DevComponents.DotNetBar.Bar
    Private Function createMenuToolbars() As DevComponents.DotNetBar.ButtonItem
        m_actionMenu = New DevComponents.DotNetBar.Bar
        Dim contextMenu_Action As New DevComponents.DotNetBar.ButtonItem("button_Action", "Action")
        m_actionMenu.Items.Add(contextMenu_Action)

        m_actionToolbar = New DevComponents.DotNetBar.Bar

        Return contextMenu_Action
    End Function

    ''' <summary>
    ''' Fills the right-click popup passed as contextMenu_Action. It uses the same selection and
    ''' visibility rules as populateMenu but adds no toolbar buttons. Any exception ends the build
    ''' quietly, and the popup keeps the items added so far.
    ''' </summary>
    Private Sub populateContextMenu(ByVal source As MenuSources, ByVal contextMenu_Action As DevComponents.DotNetBar.ButtonItem)
        Try
            contextMenu_Action.SubItems.Clear()

            Dim selectedObject As Explorer = Nothing
            Dim selectedIDs As New List(Of Integer)

            Select Case source
                Case MenuSources.Tree
                    If m_rightClickTreeNode Is Nothing Then
                        selectedObject = Nothing
                    ElseIf m_rightClickTreeNode.Parent Is Nothing Then
                        selectedObject = CType(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                    Else
                        selectedObject = CType(m_rightClickTreeNode.Parent.Tag, ExplorerNode).NodeObject
                        If TypeOf selectedObject Is Folder Then
                            selectedObject = CType(m_rightClickTreeNode.Tag, ExplorerNode).NodeObject
                        Else
                            selectedIDs.Add(CType(m_rightClickTreeNode.Tag, ExplorerNode).NodeID)
                        End If
                    End If

                Case MenuSources.List
                    If list_Explorer.SelectedItems.Count < 1 Then
                        ' Unlike populateMenu, this uses the list's current node and returns when
                        ' there is none.
                        If m_currentListNode Is Nothing Then Return
                        selectedObject = CType(m_currentListNode.Tag, ExplorerNode).NodeObject
                    Else
                        Dim explorerNode As ExplorerNode = CType(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
                        If explorerNode Is Nothing Then
                            Return
                        Else
                            selectedObject = explorerNode.NodeObject
                            For Each listItem As Object In list_Explorer.SelectedItems
                                selectedIDs.Add(listItem.tag.NodeID)
                            Next
                        End If
                    End If

            End Select

            If selectedObject Is Nothing Then Return

            Dim buttonItem As DevComponents.DotNetBar.ButtonItem

            For Each propMenu As PopupMenuItem In selectedObject.PopupMenuItemCollection
                If propMenu.RequireSelection = False Or selectedIDs.Count > 0 Then
                    If propMenu.RequireSelection AndAlso Not propMenu.HasMultiSelect AndAlso selectedIDs.Count > 1 Then Continue For

                    buttonItem = New DevComponents.DotNetBar.ButtonItem("contextButton_" & propMenu.Text, propMenu.Text)
                    buttonItem.Icon = propMenu.Icon
                    buttonItem.BeginGroup = propMenu.BeginNewGroup
                    AddHandler buttonItem.Click, AddressOf dotnetbar_ActionMenu_ItemClick
                    propMenu.ExplorerNode = selectedObject
                    propMenu.NodeIDCollection = selectedIDs
                    buttonItem.Tag = propMenu
                    contextMenu_Action.SubItems.Add(buttonItem)

                End If
            Next propMenu

            Select Case source
                Case MenuSources.Tree
                    buttonItem = New DevComponents.DotNetBar.ButtonItem("button_RefreshTree", "Refresh")
                    buttonItem.Icon = g_iconRefresh
                    buttonItem.BeginGroup = True
                    AddHandler buttonItem.Click, AddressOf menu_RefreshTree_Click
                    contextMenu_Action.SubItems.Add(buttonItem)

                Case MenuSources.List
                    buttonItem = New DevComponents.DotNetBar.ButtonItem("button_RefreshList", "Refresh")
                    buttonItem.Icon = g_iconRefresh
                    buttonItem.BeginGroup = True
                    AddHandler buttonItem.Click, AddressOf menu_RefreshList_Click
                    contextMenu_Action.SubItems.Add(buttonItem)

                    If selectedIDs.Count = 1 Then
                        buttonItem = New DevComponents.DotNetBar.ButtonItem("button_Explore", "Explore")
                        buttonItem.Icon = g_iconExplorer
                        AddHandler buttonItem.Click, AddressOf menu_Explore_Click
                        contextMenu_Action.SubItems.Add(buttonItem)
                    End If

            End Select
        Catch oException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared Click handler for menu items and toolbar buttons built from PopupMenuItems.
    ''' </summary>
    Private Sub dotnetbar_ActionMenu_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        menu_ItemClick(sender)
    End Sub
    ''' <summary>
    ''' Runs the item's action with the object and IDs stored on it. The filter cache is then
    ''' cleared and both views refreshed, so the effect of the action shows at once.
    ''' </summary>
    Private Sub menu_ItemClick(ByVal sender As Object)
        Dim button As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        If button.Tag Is Nothing Then Exit Sub

        Dim propMenu As PopupMenuItem = CType(button.Tag, PopupMenuItem)
        If propMenu Is Nothing Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        propMenu.ClickMenuItem()
        Cursor.Current = Cursors.Default

        m_explorerFilter.clearCache()
        refreshCurrentViews()
    End Sub
    ''' <summary>
    ''' Both Refresh items clear the filter cache and re-query the tree and the list.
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
    ''' Opens the selected tree node, which runs BeforeExpand to load its children. It then selects
    ''' the child whose NodeID matches the first selected list item, and AfterNodeSelect shows that
    ''' child's rows. When nothing matches, the selection stays.
    ''' </summary>
    Private Sub menu_Explore_Click(ByVal sender As Object, ByVal e As EventArgs)
        If list_Explorer.SelectedItems.Count = 0 Then Exit Sub

        Dim explorerNode As ExplorerNode = CType(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
        If Not tree_explorer.SelectedNode.Expanded Then tree_explorer.SelectedNode.Expand()

        For Each treeNode As Node In tree_explorer.SelectedNode.Nodes
            Dim explorerChildNode As ExplorerNode = CType(treeNode.Tag, ExplorerNode)
            If explorerNode.NodeID <> explorerChildNode.NodeID Then Continue For
            treeNode.EnsureVisible()
            tree_explorer.SelectedNode = treeNode
            Exit For
        Next treeNode

    End Sub
    ''' <summary>
    ''' The sender is the popup's own item and is passed as the menu to fill.
    ''' </summary>
    Private Sub contextMenu_TreeAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) _
      Handles contextMenu_TreeAction.PopupOpen
        populateContextMenu(MenuSources.Tree, sender)
    End Sub
    Private Sub contextMenu_ListAction_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles contextMenu_ListAction.PopupOpen
        Try
            WriteLog("contextMenu_ListAction_PopupOpen - Start")
            populateContextMenu(MenuSources.List, sender)
        Catch oException As Exception
            WriteLog("contextMenu_ListAction_PopupOpen Unhandled - " & oException.ToString)
        Finally
            WriteLog("contextMenu_ListAction_PopupOpen - End")
        End Try
    End Sub
#End Region

#Region " Menu Merge "
    ''' <summary>
    ''' The parent's bar manager, kept by AddMergeItems for DisposeMergeItems.
    ''' </summary>
    Private m_mainManager As DevComponents.DotNetBar.DotNetBarManager
    ''' <summary>
    ''' The Action item placed on the parent's menu bar. It is set only in AddMergeItems, and
    ''' populateMenu later swaps its sub-items.
    ''' </summary>
    Private m_parentActionMenu As BaseItem
    ''' <summary>
    ''' The toolbar added to the parent's bar manager. It is set only in AddMergeItems, and
    ''' populateMenu moves new buttons into it.
    ''' </summary>
    Private m_parentActionToolbar As Bar

    Public Function AddMergeItems(ByVal mainManager As DevComponents.DotNetBar.DotNetBarManager) As Boolean Implements IMdiChildMenuMerge.AddMergeItems
        m_mainManager = mainManager
        If m_parentActionMenu Is Nothing Then
            For Each bar As Bar In mainManager.Bars
                If Not bar.MenuBar Then Continue For
                m_parentActionMenu = m_actionMenu.Items(0)
                ' The item comes from the m_actionMenu current at this moment, which populateMenu
                ' later refills.
                bar.Items.Add(m_parentActionMenu, 1)
                bar.RecalcLayout()
                m_parentActionMenu.Visible = m_parentActionMenu.SubItems.Count > 0

                Exit For
            Next bar
        End If

        If m_parentActionToolbar Is Nothing Then
            m_parentActionToolbar = m_actionToolbar
            m_parentActionToolbar.RecalcLayout()
            m_parentActionToolbar.Visible = m_parentActionToolbar.Items.Count > 0
            m_parentActionToolbar.CanHide = True
            m_parentActionToolbar.GrabHandleStyle = eGrabHandleStyle.ToolBar
            m_parentActionToolbar.WrapItemsDock = True
            m_parentActionToolbar.WrapItemsFloat = False
            m_parentActionToolbar.DockLine = 1

            mainManager.Bars.Add(m_parentActionToolbar)
            m_parentActionToolbar.DockSide = eDockSide.Top
            For Each bar As Bar In mainManager.Bars
                If bar Is m_parentActionToolbar Then Continue For
                If bar.DockLine = m_parentActionToolbar.DockLine Then
                    m_parentActionToolbar.DockOffset = bar.Size.Width
                    bar.DockLine = m_parentActionToolbar.DockLine
                    bar.RecalcLayout()
                End If
            Next bar

        End If

        If Not m_parentActionMenu Is Nothing Then m_parentActionMenu.Visible = m_parentActionMenu.SubItems.Count > 0
        If Not m_parentActionToolbar Is Nothing Then m_parentActionToolbar.Visible = m_parentActionToolbar.Items.Count > 0
        Return True
    End Function
    ''' <summary>
    ''' Hides the merged menu and toolbar without removing them, so a later AddMergeItems can show
    ''' them again.
    ''' </summary>
    Public Sub RemoveMergeItems(ByVal mainManager As DevComponents.DotNetBar.DotNetBarManager) Implements IMdiChildMenuMerge.RemoveMergeItems
        If Not m_parentActionMenu Is Nothing Then m_parentActionMenu.Visible = False
        If Not m_parentActionToolbar Is Nothing Then m_parentActionToolbar.Visible = False
    End Sub
    ''' <summary>
    ''' Called when the form closes. It removes the Action item from every menu bar and removes the
    ''' toolbar from the parent manager. Both removals depend on references that only AddMergeItems
    ''' sets, so m_mainManager is always assigned when they run.
    ''' </summary>
    Private Sub DisposeMergeItems()
        If Not m_parentActionMenu Is Nothing Then
            For Each bar As Bar In m_mainManager.Bars
                If bar.MenuBar Then
                    bar.Items.Remove(m_parentActionMenu)
                End If
            Next bar
        End If

        If Not m_parentActionToolbar Is Nothing Then
            m_actionToolbar = m_parentActionToolbar
            If Not m_parentActionToolbar Is Nothing Then m_mainManager.Bars.Remove(m_parentActionToolbar)
        End If

        m_mainManager = Nothing
        m_parentActionMenu = Nothing
        m_parentActionToolbar = Nothing

    End Sub

#End Region

#Region "Debug "
    Private Sub WriteLog(ByVal Text As String)

    End Sub
#End Region

End Class
