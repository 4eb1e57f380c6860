Imports System.Data.Sql
Imports System.Data.Linq.SqlClient
Imports System.Xml
Imports SoilMate.Data
Imports SoilMate.TransferListConstants
Imports System.Data.Linq.Mapping
Imports System.Convert
Imports System.Math
Imports System.Reflection
Imports System.IO
Imports System.Drawing.Imaging
Imports DevComponents.AdvTree

Partial Public Class form_Main
    Inherits System.Windows.Forms.Form

#Region "Main Form"

    'Drag&Drop handling

    'Application variables

#Region "Menu"

#End Region

    ''' <summary>
    ''' Closes every open form except this one, reporting the first failure in a message box.
    ''' </summary>
    Private Sub CloseChildWindows()
        ' Close child forms
        Try
            ' Counts down so that closing a form only changes positions already visited. The loop
            ' stops at index 1, so the form at index 0 is never visited.
            For intLoop As Integer = My.Application.OpenForms.Count - 1 To 0 + 1 Step -1
                Dim frmTmp As Form = My.Application.OpenForms(intLoop)

                If frmTmp IsNot Me Then
                    frmTmp.Close()
                End If
            Next intLoop
        Catch ex As Exception

            MessageBox.Show(ex.Message, _
                            "",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the help file with its associated program. A failed lookup and a failed launch both
    ''' end in the same message to the user.
    ''' </summary>
    Private Sub loadHelpFile(ByVal helpFile As String)

        Dim file As String = findHelpFile(helpFile)

        If file <> "" Then

            Try
                System.Diagnostics.Process.Start(file)
            Catch
                ' Clearing the path sends a launch failure to the same message as a file that was
                ' not found.
                file = ""
            End Try

        End If

        If file = "" Then
            MsgBox("Unable to locate the help file '" + helpFile + "' on a CD-ROM or network drive." + vbCrLf + _
                    "Please insert SoilMate CD into drive and retry.", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Returns the full path of the first copy of the help file it finds, or an empty string. It
    ''' looks beside the application first, then in the root of each network or CD-ROM drive in the
    ''' order WMI lists them. Errors in either search are swallowed, so callers only ever see a path
    ''' or an empty string.
    ''' </summary>
    Private Function findHelpFile(ByVal helpFile As String) As String

        Dim fi As System.IO.FileInfo
        Dim driveInfo As System.Management.SelectQuery
        Dim searcher As System.Management.ManagementObjectSearcher
        Dim drive As System.Management.ManagementObject
        Dim driveType As Integer

        Try

            ' The help file name is appended directly to ApplicationPath() with no separator
            ' added.
            fi = New System.IO.FileInfo(ApplicationPath() + helpFile)

            If fi.Exists Then
                Return fi.FullName
            End If

        Catch

        End Try

        'Loop until we find help file

        Try

            ' Asks WMI for each logical disk's drive letter (DeviceID, e.g. "D:") and its
            ' Win32_LogicalDisk DriveType code.
            driveInfo = New System.Management.SelectQuery("SELECT DeviceID, DriveType FROM win32_logicaldisk")
            searcher = New System.Management.ManagementObjectSearcher(driveInfo)

            Using searcher
            Using drives As System.Management.ManagementObjectCollection = searcher.Get()
            For Each drive In drives

                driveType = Convert.ToInt32(drive.Properties("DriveType").Value)

                ' In Win32_LogicalDisk, DriveType 4 is a network drive and 5 is a compact disc.
                ' Local fixed and removable disks are not searched. For example, DeviceID "E:"
                ' with type 5 is checked as "E:\" plus the help file name.
                If (driveType <> 4) And (driveType <> 5) Then
                    'Neither a Network or CDROM drive.. skip
                Else
                    'Found a suitable drive. Look for file
                    fi = New System.IO.FileInfo(drive.Properties("DeviceID").Value & _
                                                "\" & helpFile)

                    If fi.Exists Then
                        Return fi.FullName
                    End If
                End If

            Next
            End Using
            End Using

        Catch
        End Try

        ' Reached when no location had the file, or when WMI failed.
        Return ""

    End Function

#Region "Form Updates"

    Public Sub refreshExplorers()

        'Refresh tree views
        refreshCurrentViews()

    End Sub

    ''' <summary>
    ''' Shows the options dialog modally, then rebuilds the menu so any settings the user changed
    ''' take effect at once.
    ''' </summary>
    Private Sub showOptions(ByVal Options As frmOptions.Options)

        Dim frm As New frmOptions(Options)

        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

        'Show user changes
        updateMenu()

    End Sub

    ''' <summary>
    ''' The dialog opens only if the form reports that it loaded. The form is disposed and the
    ''' explorers refreshed even when the dialog is not shown or is cancelled. The next three
    ''' methods follow the same pattern.
    ''' </summary>
    Private Sub AdviserCommentExportImport(ByVal ExportImportType As frmAdviserCommentExportImport.ExportImportTypes)
        Dim frm As New frmAdviserCommentExportImport(ExportImportType)
        If frm.LoadExportImport Then
            frm.ShowDialog()
        End If

        frm.Dispose()

        'Show user changes
        refreshExplorers()
    End Sub

    Private Sub OtherBlendExportImport(ByVal ExportImportType As frmOtherBlendExportImport.ExportImportTypes)
        Dim frm As New frmOtherBlendExportImport(ExportImportType)
        If frm.LoadExportImport Then
            frm.ShowDialog()
        End If

        frm.Dispose()

        'Show user changes
        refreshExplorers()
    End Sub

    Private Sub EvalModelParameterExportImport(ByVal ExportImportType As frmEvaluationModelParameterExportImport.ExportImportTypes)
        Dim frm As New frmEvaluationModelParameterExportImport(ExportImportType)

        If frm.LoadExportImport Then
            frm.ShowDialog()
        End If

        frm.Dispose()

        'Show user changes
        refreshExplorers()
    End Sub

    Private Sub TradingnameImport()
        Dim frm As New frmTradingNameImport

        If frm.loadImport Then
            frm.ShowDialog()
        End If

        frm.Dispose()

        'Show user changes
        refreshExplorers()
    End Sub

#End Region

    Private Sub WriteLog(ByVal Text As String)

    End Sub

#End Region

    Private Sub showMainMenu()

    End Sub

#Region "Trees"

    ''' <summary>
    ''' Any selection is also remembered as the right-click node, so the tree context menu reflects
    ''' it. The list view is rebuilt only when the selection moved to a different node. Its data is
    ''' reloaded on every selection. The window title shows the selected node's full path.
    ''' </summary>
    Private Sub tree_explorer_AfterNodeSelect(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles tree_explorer.AfterNodeSelect

        'Get node information
        m_rightClickTreeNode = e.Node
        populateMenu(MenuSources.Tree)

        If m_currentListNode Is Nothing OrElse Not tree_explorer.SelectedNode Is m_currentListNode Then
            m_currentListNode = tree_explorer.SelectedNode
            loadListView()
        End If

        refreshDataTable(m_currentListNode)
        refreshListView(True)

        If tree_explorer.SelectedNode Is Nothing Then
            Me.Text = m_formTitle
        Else
            Me.Text = m_formTitle & ": " & tree_explorer.SelectedNode.FullPath
        End If

    End Sub

    ''' <summary>
    ''' Fills a node's children just before it opens, so the tree is built lazily as the user
    ''' expands it.
    ''' </summary>
    Private Sub tree_explorer_BeforeExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_explorer.BeforeExpand

        'Populate sub-nodes 
        populateTreeNode(e.Node)

    End Sub

    ''' <summary>
    ''' Records the node under the mouse as a possible drag source. On a right click it also becomes
    ''' the context-menu node. Any other button clears that node.
    ''' </summary>
    Private Sub tree_explorer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseDown

        'Get the node at the current mouse point

        m_rightClickTreeNode = Nothing
        m_treeDragNode = tree_explorer.GetNodeAt(e.X, e.Y)

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
            Case Windows.Forms.MouseButtons.Right
                m_rightClickTreeNode = m_treeDragNode
        End Select


        If m_treeDragNode IsNot Nothing Then
            ' Define the rectangle where the node can be dragged.
            Dim dragSize As Size = SystemInformation.DragSize
            ' Centres a box of the system drag size on the press point. For example, DragSize 4x4
            ' and a press at (100,50) give a box from (98,48), 4 wide and 4 high. The drag starts
            ' only once the mouse leaves this box.
            m_treeNodeDragBox = New Rectangle(New Point(CInt(e.X - (dragSize.Width / 2)), CInt(e.Y - (dragSize.Height / 2))), dragSize)
        Else
            ' Reset the rectangle if the mouse is not over a node in the tree.
            m_treeNodeDragBox = Rectangle.Empty
        End If
    End Sub

    ''' <summary>
    ''' Clearing the box and source here stops a later mouse move, with no button pressed at
    ''' MouseDown, from starting a drag.
    ''' </summary>
    Private Sub tree_explorer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseUp
        ' Reset the drag rectangle when the mouse button is raised.
        m_treeNodeDragBox = Rectangle.Empty
        m_treeDragNode = Nothing
    End Sub

    ''' <summary>
    ''' Starts a drag only for nodes whose parent node's object is a Paddock, Farm or LabTestGroup,
    ''' and only while the left button is held outside the drag box. DoDragDrop blocks until the
    ''' drop ends. DragOver and DragDrop run during that call, and the drop state is cleared
    ''' afterwards.
    ''' </summary>
    Private Sub tree_explorer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseMove

        'Only allow drag if source and target has parent folder and are the same time of object

        If m_treeDragNode Is Nothing OrElse m_treeDragNode.Parent Is Nothing Then
            Exit Sub
        End If

        Dim ExportNode As Explorer

        ' The drag source's type is taken from its parent node's ExplorerNode tag, not from the
        ' dragged node itself.
        ExportNode = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject

        If TypeOf ExportNode Is Paddock Or TypeOf ExportNode Is Farm Or TypeOf ExportNode Is LabTestGroup Then

            If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then

                If ((m_treeNodeDragBox <> Rectangle.Empty) And (Not m_treeNodeDragBox.Contains(e.X, e.Y))) Then
                    ' Proceed with the drag and drop, passing in the tree node.
                    Dim dropEffect As DragDropEffects = tree_explorer.DoDragDrop(m_treeDragNode, DragDropEffects.Move)

                    ' Reset the Target node
                    m_treeDropNode = Nothing
                    m_treeDropNodeLast = Nothing
                    m_treeDropNodeHover = Nothing

                    ' If the drag operation was a move then refresh the views.
                    If dropEffect = DragDropEffects.Move Then
                        ' Only a completed move changes the data, so only then are the trees and
                        ' list refreshed.
                        refreshCurrentViews()
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Switches tree_explorer to the tree held in the chosen navigation panel. Clearing
    ''' m_currentListNode makes the next selection rebuild the list view, and the list's context
    ''' menu is detached until it is repopulated.
    ''' </summary>
    Public Sub navigation_Tree_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles navigation_Tree.ItemClick

        'Reset context menu bar and current list node
        contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)

        m_currentListNode = Nothing

        tree_explorer = CType(navigation_Tree.SelectedPanel.Controls(0), DevComponents.AdvTree.AdvTree)
        initTree()
        refreshCurrentViews()

    End Sub

    ''' <summary>
    ''' Forces a button item back to visible whenever it is hidden.
    ''' </summary>
    Private Sub button_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim ButtonItem As DevComponents.DotNetBar.ButtonItem

        ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)
        If Not ButtonItem.Visible Then
            ButtonItem.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Decides, for each mouse position during a drag, whether a move is allowed, and highlights
    ''' the allowed target. The effect starts at None and is raised to Move only for these pairs: a
    ''' paddock onto a farm target whose ID matches the paddock's great-grandparent ID; a farm onto
    ''' a farm target with the same parent ID; a paddock onto a paddock target with the same parent
    ''' ID; or any lab test group onto a paddock target.
    ''' </summary>
    Private Sub tree_explorer_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragOver

        Dim TargetPoint As Point
        Dim DragDropExplorer As Explorer
        Dim TargetExplorer As Explorer

        'Set Drag/Drop effect
        Try

            e.Effect = DragDropEffects.None

            m_treeDropNode = tree_explorer.GetNodeAt(tree_explorer.PointToClient(New Point(e.X, e.Y)))

            If m_treeDropNode Is Nothing Then

                If e.Effect = DragDropEffects.None Then

                    If m_treeDropNodeLast IsNot Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                        m_treeDropNodeLast = Nothing
                    End If

                End If

            Else

                'Only allow drag if source and target has same parent folder and are the same time of object

                If m_treeDragNode Is Nothing OrElse m_treeDragNode.Parent Is Nothing OrElse m_treeDropNode.Parent Is Nothing Then
                    Exit Sub
                End If

                TargetExplorer = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeObject

                DragDropExplorer = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject

                If TypeOf TargetExplorer Is Farm Then
                    Dim FarmID As Long
                    FarmID = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID

                    If TypeOf DragDropExplorer Is Paddock Then
                        Dim PaddockFarmID As Long

                        ' The dragged paddock's farm ID is read three levels up from the dragged
                        ' node, while the target's ID comes from the drop node's parent.
                        PaddockFarmID = CType(m_treeDragNode.Parent.Parent.Parent.Tag, ExplorerNode).NodeID

                        If PaddockFarmID = FarmID Then
                            e.Effect = DragDropEffects.Move
                        End If
                    ElseIf TypeOf DragDropExplorer Is Farm Then

                        Dim NodeFarmID As Long

                        NodeFarmID = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID

                        If NodeFarmID = FarmID Then
                            e.Effect = DragDropEffects.Move
                        End If

                    End If

                ElseIf TypeOf TargetExplorer Is Paddock Then

                    Dim PaddockID As Long
                    PaddockID = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID

                    If TypeOf DragDropExplorer Is Paddock Then

                        Dim NodePaddockID As Long
                        NodePaddockID = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID

                        If NodePaddockID = PaddockID Then
                            e.Effect = DragDropEffects.Move
                        End If

                    ElseIf TypeOf DragDropExplorer Is LabTestGroup Then
                        e.Effect = DragDropEffects.Move
                    End If

                End If

                'Hover open node
                If m_treeDropNode Is m_treeDropNodeHover Then
                    If m_treeNodeHoverTime.AddSeconds(1) < Now And (Not m_treeDropNode.Expanded) Then
                        m_treeDropNode.Expand()
                    End If

                Else
                    m_treeNodeHoverTime = Now
                    m_treeDropNodeHover = m_treeDropNode
                End If

                ' Only one node carries the drop highlight at a time: the previous one returns to
                ' the tree's normal style before the new target gets m_treeDropElementStyle.
                If e.Effect <> DragDropEffects.None Then

                    'Reset last drop node
                    If m_treeDropNodeLast IsNot Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    End If

                    'Set last drop node
                    m_treeDropNodeLast = m_treeDropNode
                    m_treeDropNodeLast.FullRowBackground = True
                    m_treeDropNodeLast.Style = m_treeDropElementStyle

                Else

                    'Reset last drop node
                    If m_treeDropNodeLast IsNot Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    End If

                End If

            End If

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Carries out the move or merge that DragOver allowed. The object types come from the parent
    ''' nodes' tags and the IDs from the nodes' own tags. Farm and paddock merges ask for
    ''' confirmation first, because the source's growing season comments or notes are lost. Failures
    ''' are reported with the object's LastError. The views are refreshed afterwards by the
    ''' MouseMove code that started the drag.
    ''' </summary>
    Private Sub tree_explorer_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragDrop


        Dim TargetExplorer As Explorer
        Dim TargetNodeID As Long

        Dim DragDropExplorer As Explorer
        Dim DragDropNodeID As Long

        TargetExplorer = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeObject
        ' TargetNodeID is the ID of the node dropped on, while TargetExplorer describes its
        ' parent.
        TargetNodeID = CType(m_treeDropNode.Tag, ExplorerNode).NodeID

        DragDropExplorer = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject
        DragDropNodeID = CType(m_treeDragNode.Tag, ExplorerNode).NodeID

        'Remove hover highlight

        If m_treeDropNodeLast IsNot Nothing Then
            m_treeDropNodeLast.FullRowBackground = False
            m_treeDropNodeLast.Style = tree_explorer.NodeStyle
        End If

        If TypeOf TargetExplorer Is Farm Then

            If TypeOf DragDropExplorer Is Paddock Then

                Dim Paddock As New Paddock
                ' The paddock is loaded in edit mode by ID so that movePaddock can reassign it to
                ' the target farm ID.
                Paddock.loadDetail(EditModes.Edit, DragDropNodeID)

                If Not Paddock.movePaddock(TargetNodeID) Then
                    MessageBox.Show("Unable to move the selected Paddock to the desired Farm." + vbCrLf + Paddock.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            ElseIf TypeOf DragDropExplorer Is Farm Then

                Dim Farm As New Farm
                Farm.loadDetail(EditModes.Edit, DragDropNodeID)

                If MessageBox.Show("Continuing with this action will cause you to lose any Growing Season Comments Associated with " + Farm.FarmName + vbCrLf + "Do you wish to continue?", _
                         "Farm Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    'Do nothing
                    Exit Sub
                End If


                ' Merges the dragged farm into the farm whose ID was dropped on.
                If Not Farm.combineFarm(TargetNodeID) Then
                    MessageBox.Show("Unable to Combine the selected Farms." + vbCrLf + Farm.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            End If

        ElseIf TypeOf TargetExplorer Is Paddock Then

            If TypeOf DragDropExplorer Is Paddock Then

                Dim Paddock As New Paddock
                Paddock.loadDetail(EditModes.Edit, DragDropNodeID)

                If MessageBox.Show("Continuing with this action will cause you to lose any Notes Associated with " + Paddock.PaddockName + vbCrLf + "Do you wish to continue?", _
         "Paddock Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    'Do nothing
                    Exit Sub
                End If

                If Not Paddock.combinePaddock(TargetNodeID) Then
                    MessageBox.Show("Unable to Combine the selected Paddocks." + vbCrLf + Paddock.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            ElseIf TypeOf DragDropExplorer Is LabTestGroup Then

                ' Lists the lab tests of the dragged group and opens the recommendation move
                ' wizard for a lab test and the target paddock ID. Exit For ends the loop after
                ' the first row, so one wizard is shown per drop.
                Dim LabTest As New Data.LabTest(LabTest.KeyCols.LabTestGroupID, DragDropNodeID)
                For Each dr As DataRow In LabTest.getListRows(Nothing).Rows

                    'Individually move rows to keep labtestanalyte in sync ListRecommendations
                    Dim Wizard As New frmWizardRecommendationMove(New Data.LabTest(LabTest.ResultSources.RALTEVIA), CType(dr.Item("LabTestID"), Long), TargetNodeID)
                    Wizard.ShowDialog()
                    Wizard.Dispose()
                    Exit For
                Next

            End If

        End If

    End Sub

#End Region

#Region "List Explorer"

    ''' <summary>
    ''' Runs the default popup action of the first selected item's object for that single node ID.
    ''' When the object has no default action, it falls back to exploring the item.
    ''' </summary>
    Private Sub list_Explorer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Explorer.DoubleClick

        Try

            WriteLog("list_Explorer_DoubleClick - Start")

            If list_Explorer.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            'Get node object
            Dim Node As ExplorerNode
            Dim NodeObject As Explorer
            Dim NodeID As Long

            Node = CType(list_Explorer.SelectedItems(0).Tag, ExplorerNode)
            If Node Is Nothing Then Exit Sub

            NodeObject = Node.NodeObject
            NodeID = Node.NodeID

            If NodeObject.PopupMenuItemCollection.DefaultPopupMenuItem Is Nothing Then
                'Just explore
                menu_Explore_Click(sender, e)
            Else
                NodeObject.PopupMenuItemCollection.DefaultPopupMenuItem.ExplorerNode = NodeObject
                ' The menu item takes a list of integer IDs, so the Long node ID is narrowed with
                ' CInt.
                NodeObject.PopupMenuItemCollection.DefaultPopupMenuItem.NodeIDCollection = {CInt(NodeID)}.ToList()
                NodeObject.PopupMenuItemCollection.DefaultPopupMenuItem.ClickMenuItem()
            End If

        Catch ex As Exception

            WriteLog("list_Explorer_DoubleClick Unhandled - " & ex.ToString)

        Finally

            WriteLog("list_Explorer_DoubleClick - End")

        End Try

    End Sub

    ''' <summary>
    ''' Converts the clicked column's position into the object's column definition, so sorting uses
    ''' that definition's column. Positions follow the order getListRowsColumns returns.
    ''' </summary>
    Private Sub list_Explorer_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles list_Explorer.ColumnClick

        Try

            WriteLog("list_Explorer_ColumnClick - Start")

            If m_currentListNode Is Nothing Then
                Exit Sub
            End If

            Dim ExplorerNode As ExplorerNode = CType(m_currentListNode.Tag, ExplorerNode)

            If ExplorerNode.NodeObject Is Nothing Then
                Exit Sub
            End If

            Dim ColumnDetail As ExplorerListColumn = ExplorerNode.NodeObject.getListRowsColumns()(e.Column)

            'Apply sort
            setSort(ColumnDetail.Column)

        Catch ex As Exception

            WriteLog("list_Explorer_ColumnClick Unhandled - " & ex.ToString)

        Finally

            WriteLog("list_Explorer_ColumnClick - End")

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the popup menu from the list's current selection on every click.
    ''' </summary>
    Private Sub list_Explorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Explorer.Click

        Try

            WriteLog("list_Explorer_Click - Start")

            'Force popup rebuild
            populateMenu(MenuSources.List)

        Catch ex As Exception

            WriteLog("list_Explorer_Click Unhandled - " & ex.ToString)

        Finally

            WriteLog("list_Explorer_Click - End")

        End Try

    End Sub

    ''' <summary>
    ''' Passes the filter control's row filter to the list data.
    ''' </summary>
    Private Sub fltExplorer_FilterApplied() Handles fltExplorer.FilterApplied

        setRowFilter(fltExplorer.RowFilter)

    End Sub

#End Region

#Region "Tree"

    ''' <summary>
    ''' Applies the chosen tree filter to every navigation tree, not only the active one. The filter
    ''' cache is cleared and each tree is emptied and marked uninitialised, so initTree rebuilds it
    ''' under the new filter. The reselected node is the same object that was selected before the
    ''' trees were cleared.
    ''' </summary>
    Private Sub cboTreeFilter_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim CurrentIndex As Integer
        Dim CurrentNode As Node

        'Set expanded node
        If tree_explorer.SelectedNode IsNot Nothing Then CurrentIndex = tree_explorer.SelectedNode.Index
        CurrentNode = tree_explorer.SelectedNode

        'Apply filter
        m_explorerFilter.ExplorerFilterType = CType(CType(sender, System.Windows.Forms.ComboBox).SelectedValue.ExplorerFilterType, ExplorerFilterTypes)
        m_explorerFilter.clearCache()

        'Reset trees
        For Each Tree As AdvTree In m_treeViews
            CType(Tree.Tag, ExplorerNode).TreeInit = False
            Tree.Nodes.Clear()
        Next

        'Attempt to restore selection
        initTree()


        'Reapply selected node
        If CurrentNode IsNot Nothing Then tree_explorer.SelectedNode = CurrentNode

        refreshCurrentViews()

    End Sub

#End Region

#Region "Study"

    ''' <summary>
    ''' Fills the icon collection keyed by type name. Folders use the open and closed folder bitmaps
    ''' from the resources. Each other type gets one 16x16 embedded icon used for both normal and
    ''' selected states. Associations must come after the icon they copy has been added.
    ''' </summary>
    Private Sub populateIcons()
        Dim assembly As System.Reflection.Assembly

        assembly = System.Reflection.Assembly.GetExecutingAssembly()


        Dim ClosedIcon As Image = My.Resources.ClosedFolder.ToBitmap
        Dim OpenIcon As Image = My.Resources.OpenFolder.ToBitmap

        Dim ExplorerIcon As ExplorerIcon
        ExplorerIcon = New ExplorerIcon
        ExplorerIcon.Icon = ClosedIcon
        ExplorerIcon.SelectedIcon = OpenIcon
        m_explorerIconCollection.Add(GetType(Folder).Name, ExplorerIcon)

        populateIcon(GetType(Organisation))
        populateIcon(GetType(Farm))
        populateIcon(GetType(Paddock))
        ' The SeasonYear key gets the icon named GrowingSeason, which is read from
        ' "SoilMate.GrowingSeason.ico".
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
        populateIcon(GetType(Explorer), "SoilMateExplorer")

    End Sub

    ''' <summary>
    ''' Loads the embedded resource "SoilMate.&lt;name&gt;.ico", where the name defaults to the type
    ''' name (e.g. Farm gives "SoilMate.Farm.ico"). The icon is stored under the type name even when
    ''' another resource name is given.
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim IconName As String = Name

        If IconName = "" Then IconName = Type.Name

        Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly

        Dim ExplorerIcon As ExplorerIcon

        ExplorerIcon = New ExplorerIcon
        ExplorerIcon.Icon = _
         New Icon(assembly.GetManifestResourceStream( _
         "SoilMate." + IconName + ".ico"), 16, 16).ToBitmap()
        ExplorerIcon.SelectedIcon = ExplorerIcon.Icon

        m_explorerIconCollection.Add(Type.Name, ExplorerIcon)

    End Sub

    ''' <summary>
    ''' Registers toType under the same ExplorerIcon instance as fromType, so fromType must already
    ''' be in the collection.
    ''' </summary>
    Private Sub populateIconAssociate(ByVal fromType As Type, ByVal toType As Type)
        Dim ExplorerIcon As ExplorerIcon

        ExplorerIcon = m_explorerIconCollection.Item(fromType.Name)

        m_explorerIconCollection.Add(toType.Name, ExplorerIcon)
    End Sub

#End Region

#Region "Combo Filter"

    ''' <summary>
    ''' Resets the explorer filter to All and builds the two filter choices, All and Work required.
    ''' </summary>
    Private Sub populateTreeFilter()

        Dim TreeFilter As TreeFilter

        'Apply filter
        m_explorerFilter.ExplorerFilterType = ExplorerFilterTypes.All

        m_treeFilterCollection = New List(Of TreeFilter)

        TreeFilter = New TreeFilter(ExplorerFilterTypes.All, "All")
        m_treeFilterCollection.Add(TreeFilter)

        TreeFilter = New TreeFilter(ExplorerFilterTypes.WorkRequired, "Work required")
        m_treeFilterCollection.Add(TreeFilter)

    End Sub

#End Region

#Region "Trees"

    ''' <summary>
    ''' Rebuilds the navigation bar with a panel per top-level explorer object. The Lab Test
    ''' Processing panel appears only when the licence shows SMEA. It then sets the bar's layout and
    ''' makes the first panel's tree active and initialised. Folders gather several objects under
    ''' named child nodes.
    ''' </summary>
    Private Sub loadTreeViews()

        Dim AdviserName As String
        AdviserName = m_dataUtil.getRefText("vw_Adviser_List", "AdviserID", g_currentUserAdviserID, "Name")

        Dim CurrentAdviser As New Adviser

        Dim SetupFolder As New Folder("", 0)

        With SetupFolder
            .addNode("Growing Seasons", New SeasonYear)
            .addNode("Contacts", New Contact)
            ' The Evaluation Model Parameters node appears only when the licence shows
            ' RALTEVIA.
            If g_currentUserLicenceDetail.ShowRALTEVIA Then
                .addNode("Evaluation Model Parameters", New EvaluationModelParameter)
            End If
            .addNode("Other Products", New OtherBlend)


            ' Adds a node for the signed-in adviser only, labelled with the adviser's name from
            ' the adviser list view.
            .addNode("Current Adviser - " & AdviserName, CurrentAdviser.getChildNode(g_currentUserAdviserID))

            .addNode("Advisers", CurrentAdviser)
        End With

        Dim SMEAFolderPrelogged As New Folder("", 0)

        With SMEAFolderPrelogged
            .addNode("Sample Logging", New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged))
            .addNode("Unmatched Lab Tests", New Data.LabTest(Data.LabTest.ResultSources.SoilMate))
            .addNode("Lab Tests Matched", New LabTestPrelogged(LabTestPrelogged.ListModes.Matched))

        End With

        'Clear navigation tree
        navigation_Tree.Items.Clear()
        ' The tree list is emptied before the panels are added. The first entry taken from it
        ' below therefore belongs to the first panel added from here on.
        m_treeViews = New List(Of AdvTree)
        tree_explorer = Nothing

        AddNavigationPanel("Trading Names", New Organisation, Nothing, True)

        If g_currentUserLicenceDetail.ShowSMEA Then
            AddNavigationPanel("Lab Test Processing - All", SMEAFolderPrelogged, My.Resources.SoilMate.ToBitmap, False)
        End If

        AddNavigationPanel("Lab Tests - All", New LabTestGroup, Nothing, True)

        AddNavigationPanel("Recommendations", New Data.Recommendation, Nothing, True)
        AddNavigationPanel("Setup Data", SetupFolder, g_iconManagementFolder.ToBitmap, False)

        navigation_Tree.RecalcLayout()

        'Set bar layout
        Dim resetLayout As Boolean = True

        Try

            Dim layoutFileName As String
            Dim doc As New XmlDocument()
            Dim node As XmlNodeList

            layoutFileName = Path.Combine(Application.StartupPath, "navigation_tree.xml")
            ' A missing or unreadable layout file, or one without a navigationbar element, throws
            ' into the empty Catch. resetLayout then stays True.
            doc.Load(layoutFileName)

            node = doc.GetElementsByTagName("navigationbar")

            ' The saved layout counts only when it has exactly as many entries as there are
            ' navigation items now. Even then it is not applied: every button is simply made
            ' visible.
            If node(0).ChildNodes.Count() = navigation_Tree.Items.Count() Then

                resetLayout = False

                'Don't load layout, it moves some items below the bottom
                'of the tree, causing them to be hidden and then subsequently forces
                'the 'more' option to reposition items. This is a bug of sorts.

                For Each ButtonItem As DevComponents.DotNetBar.ButtonItem In navigation_Tree.Items
                    ButtonItem.Visible = True
                Next

            End If
        Catch ex As Exception

        End Try

        ' Calls ShowMoreButtons once per navigation item before recalculating the layout.
        If resetLayout Then

            For Each ButtonItem As DevComponents.DotNetBar.ButtonItem In navigation_Tree.Items
                navigation_Tree.NavigationBar.ShowMoreButtons()
            Next

            navigation_Tree.RecalcLayout()

        End If

        'Explicitly set active tree
        CType(navigation_Tree.Items(0), DevComponents.DotNetBar.ButtonItem).Checked = True

        'used to render button state
        Application.DoEvents()
        ' Makes the first panel's tree active and builds it, to match the button checked above.
        tree_explorer = m_treeViews(0)
        initTree()

    End Sub

#End Region

End Class
