Imports DevComponents.DotNetBar
Imports System.Reflection
Imports SoilMate.Data

Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm


#Region "Fields - Explorer panel and Tree"

    'Explorer
    'Drag and drop
    'Color of drag/drop accept
    'Formats for filter of the explorer tree
    '
    ' DataUtil
    '

#End Region


#Region "Web Update"
    ''' <summary>
    ''' Imports each reference table from the downloaded zip, then stamps LastUpdateReferenceData.
    ''' The date is set even when no zip data came back.
    ''' </summary>
    Private Sub doLiveUpdate()
        Dim webUpdateUtil As New WebUpdate.WebUpdateUtil
        Dim tableData() As Byte
        Dim importErrors As String = ""

        '
        ' List of Reference tables to update
        '
        Dim referenceTableList As New List(Of String)
        ' Tables are imported in the order this list gives.
        populateRefTableList(referenceTableList)
        Application.DoEvents()

        'Before going and getting lookup data, make sure we process any deleted data
        webUpdateUtil.ProcessDeletedData()
        '
        'Get the table data zip file from the website
        '
        tableData = webUpdateUtil.getTableData()
        If Not tableData Is Nothing Then
            'Save the byte array as a file    
            Dim filename As String = g_appPath & "SoilMateExport.zip"
            If IO.File.Exists(filename) Then IO.File.Delete(filename)
            Dim fstr As IO.FileStream
            fstr = IO.File.Create(filename)
            fstr.Write(tableData, 0, tableData.Length)
            fstr.Close()

            Dim fileName1 As String = ""
            Dim fileName2 As String = ""

            Dim ds As New DataSet
            Dim z As C1.C1Zip.C1ZipFile = New C1.C1Zip.C1ZipFile(filename)
            'Cycle through the table import files

            Dim i As Integer = 0
            For Each tableName As String In referenceTableList
                '
                ' Any queries processed in this loop will not be included in the lastError
                '
                i += 1
                ' For table "Farm" the entries are "V3_Farm_Schema.xml" and "V3_Farm_Data.xml".
                ' Every listed table must have both entries in the zip.
                fileName1 = "V3_" & tableName & "_Schema.xml"
                fileName2 = "V3_" & tableName & "_Data.xml"

                ' Lets pending window messages run between tables.
                Application.DoEvents()

                ' File.Delete does not throw for a missing file. This removes leftovers so the
                ' extract writes fresh copies.
                System.IO.File.Delete(g_appPath & fileName1)
                System.IO.File.Delete(g_appPath & fileName2)
                ' A new DataSet for each table keeps one table's schema from mixing into the next.
                ds = New DataSet
                z.Entries.Extract(fileName1, g_appPath & fileName1)
                z.Entries.Extract(fileName2, g_appPath & fileName2)
                ' open the document from a file
                ds.ReadXmlSchema(g_appPath & fileName1)
                ds.ReadXml(g_appPath & fileName2)
                ' An exception from one table's import is recorded, so the remaining tables still
                ' run. Extract and read failures above are outside this Try and end the whole
                ' update.
                Try
                    webUpdateUtil.importTableData(ds, True, False, Nothing)
                Catch ex As Exception
                    importErrors &= tableName & ": " & ex.Message & vbNewLine
                End Try

                System.IO.File.Delete(g_appPath & fileName1)
                System.IO.File.Delete(g_appPath & fileName2)
            Next
            Try
                IO.File.Delete(filename)
            Catch ex As Exception
                'Could not delete, ignore
            End Try
        End If

        'Set the LastUpdateReferenceData date
        Dim dbv As New DBVersion
        ' The reference date is kept on DBVersion record 1.
        dbv.loadDetail(SoilMate.Data.EditModes.Edit, 1)
        dbv.LastUpdateReferenceData = Now
        If Not dbv.updateDetail(Nothing) Then
            MsgBox("Error updating the last reference data date." & vbNewLine & _
                   "Error: " & dbv.LastError,
                   MsgBoxStyle.OkOnly)
        End If


        'Let the user know
        Dim msg As String = ""
        ' The summary reflects the web update's LastError and any table import errors. A failure
        ' to save the date is reported by its own message above.
        If webUpdateUtil.LastError <> "" OrElse importErrors <> "" Then
            msg = "Live update completed with errors" & vbNewLine & webUpdateUtil.LastError & vbNewLine & importErrors
        Else
            msg = "Live update completed successfully."
        End If

        MsgBox(msg, MsgBoxStyle.OkOnly)
    End Sub
#End Region


#Region "   Events - Explorer tree"

    Private Sub tree_explorer_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles tree_explorer.AfterNodeSelect
        m_rightClickTreeNode = e.Node

        populateMenu(MenuSources.Tree)

        ' The list view is rebuilt only when the selection moves to a different node. The data is
        ' refreshed on every select.
        If m_currentListNode Is Nothing OrElse tree_explorer.SelectedNode IsNot m_currentListNode Then
            m_currentListNode = tree_explorer.SelectedNode
            loadListView()
        End If

        refreshDataTable(m_currentListNode)
        refreshListView(True)

        'Add the paddock to the form title if one is selected
        If tree_explorer.SelectedNode Is Nothing Then
            Me.Text = m_formTitle
        Else
            Me.Text = m_formTitle & ": " & tree_explorer.SelectedNode.FullPath
        End If
    End Sub

    Private Sub tree_explorer_BeforeExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_explorer.BeforeExpand
        ' Child nodes are built on each expand rather than up front.
        populateTreeNode(e.Node)
    End Sub

    Private Sub tree_explorer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseDown
        m_rightClickTreeNode = Nothing

        'Right click - show context menu
        m_treeDragNode = Me.tree_explorer.GetNodeAt(e.X, e.Y)
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
            Case Windows.Forms.MouseButtons.Right
                m_rightClickTreeNode = m_treeDragNode
        End Select

        'Drag and drop - Setup start of drag
        If Not m_treeDragNode Is Nothing Then
            Dim dragSize As System.Drawing.Size = System.Windows.Forms.SystemInformation.DragSize
            ' The drag box is centred on the press point. With a 4x4 drag size, a press at
            ' (100,50) gives a box from (98,48) to (102,52), and a drag starts only once the
            ' pointer leaves it.
            m_treeNodeDragBox = New System.Drawing.Rectangle(New System.Drawing.Point(CInt(e.X - (dragSize.Width / 2)), CInt(e.Y - (dragSize.Height / 2))), dragSize)
        Else
            'Empty treeNodeDragBox
            m_treeNodeDragBox = System.Drawing.Rectangle.Empty
        End If

        showRibbonAction(MenuSources.Tree)
    End Sub

    Private Sub tree_explorer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseUp
        'Reset the drag node and the drag box
        m_treeNodeDragBox = System.Drawing.Rectangle.Empty
        ' Clearing these stops a later mouse move from starting a drag without a fresh press.
        m_treeDragNode = Nothing
    End Sub

    Private Sub tree_explorer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseMove

        If m_treeDragNode Is Nothing Then Exit Sub
        ' Root nodes have no parent to read a type from, so they cannot be dragged.
        If m_treeDragNode.Parent Is Nothing Then Exit Sub

        ' A node's type comes from its parent's tag, not its own, so only children of
        ' Organisation, Farm, Paddock or LabTestGroup list nodes can be dragged.
        Dim dragToNodeObject As SoilMate.Data.Explorer = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject
        'Only accept notes which are Organisations, Farms & Paddocks or LabTestGroups
        If TypeOf dragToNodeObject Is Paddock Or _
           TypeOf dragToNodeObject Is Farm Or _
           TypeOf dragToNodeObject Is LabTestGroup Or _
           TypeOf dragToNodeObject Is Organisation Then

            ' Start the drag-and-drop operation with a cloned copy of the node.
            If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then  ' Only drag with left click.
                '
                ' Restrict drag operation to when mouse has moved 
                ' Only if node has moved out of bounding box defined above
                '
                If Not m_treeNodeDragBox = System.Drawing.Rectangle.Empty And Not m_treeNodeDragBox.Contains(e.X, e.Y) Then
                    ' Proceed with the drag-and-drop, 
                    Dim dragDropEffect As DragDropEffects = tree_explorer.DoDragDrop(m_treeDragNode, System.Windows.Forms.DragDropEffects.Move)
                    'Reset object variables to allow other operations
                    m_treeDropNode = Nothing
                    m_treeDropNodeLast = Nothing
                    m_treeDropNodeHover = Nothing

                    'Refresh the tree if the nodes move
                    If dragDropEffect = Windows.Forms.DragDropEffects.Move Then
                        ' Only a Move result refreshes the views. A cancelled or refused drop
                        ' leaves the tree as it is.
                        refreshCurrentViews()
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub navigation_Tree_ItemClick(sender As Object, e As EventArgs) Handles navigation_Tree.ItemClick
        'disassociate the contextMenu control so we can add to it in the populate method
        contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)

        ' Clearing this forces the next node select to rebuild the list view for the new tree.
        m_currentListNode = Nothing
        ' Each navigation panel is expected to hold its AdvTree as its first control.
        tree_explorer = CType(navigation_Tree.SelectedPanel.Controls(0), DevComponents.AdvTree.AdvTree)

        initTree()
        refreshCurrentViews()
    End Sub

    Private Sub button_VisibleChanged(sender As Object, e As EventArgs)
        Dim btn As ButtonItem = CType(sender, ButtonItem)
        If btn.Visible = False Then btn.Visible = True
        System.Diagnostics.Debug.WriteLine(btn.Text & ": " & btn.Checked.ToString)
    End Sub


    Private Sub tree_explorer_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragOver
        Try
            ' The effect is reset on every call, so a drop is refused unless one of the rules
            ' below allows it.
            e.Effect = DragDropEffects.None
            'Set the m_treeDropNode object to be the actual node we dragged over
            m_treeDropNode = tree_explorer.GetNodeAt(tree_explorer.PointToClient(New Point(e.X, e.Y)))

            If m_treeDropNode Is Nothing Then

                If e.Effect = DragDropEffects.None Then
                    If m_treeDropNodeLast IsNot Nothing Then
                        'clear last selected node
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                        m_treeDropNodeLast = Nothing
                    End If
                End If
            Else

                'Rather than trying to code for everything 
                'build special drag and drop available in this proc
                If m_treeDragNode Is Nothing Then Exit Sub
                If m_treeDragNode.Parent Is Nothing Then Exit Sub
                If m_treeDropNode.Parent Is Nothing Then Exit Sub

                Dim dragToNodeObject As SoilMate.Data.Explorer = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeObject
                Dim dragNodeObject As SoilMate.Data.Explorer = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject

                ' Accepted pairs: a paddock or farm onto a farm, a paddock or lab test group onto
                ' a paddock, and an organisation onto an organisation. Every other pair leaves the
                ' effect at None.
                If TypeOf dragToNodeObject Is Farm Then
                    '-	Paddocks = to accept a Paddock (Paddock can be dragged over a farm)
                    Dim dropTofarmId As Long = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID
                    If TypeOf dragNodeObject Is Paddock Then
                        ' The farm of a dragged paddock is read three levels up from the dragged
                        ' node, so this rule depends on that tree depth.
                        Dim dragPaddockFarmId As Long = CType(m_treeDragNode.Parent.Parent.Parent.Tag, ExplorerNode).NodeID
                        If dragPaddockFarmId = dropTofarmId Then
                            e.Effect = DragDropEffects.Move
                        End If
                    ElseIf TypeOf dragNodeObject Is Farm Then
                        Dim dragFarmId As Long = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID
                        If dragFarmId = dropTofarmId Then
                            e.Effect = DragDropEffects.Move
                        End If
                    End If

                ElseIf TypeOf dragToNodeObject Is Paddock Then
                    Dim dropToPaddockId As Long = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID
                    If TypeOf dragNodeObject Is Paddock Then
                        Dim dragPaddockId As Long = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID
                        If dragPaddockId = dropToPaddockId Then
                            e.Effect = DragDropEffects.Move
                        End If
                    ElseIf TypeOf dragNodeObject Is LabTestGroup Then
                        ' A lab test group is accepted onto a paddock with no ID comparison.
                        e.Effect = DragDropEffects.Move
                    End If
                ElseIf TypeOf dragToNodeObject Is Organisation Then
                    Dim dropToOrganisationID As Long = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID
                    If TypeOf dragNodeObject Is Organisation Then
                        Dim dragOrganisationID As Long = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID
                        If dragOrganisationID = dropToOrganisationID Then
                            e.Effect = DragDropEffects.Move
                        End If
                    End If
                End If

                If m_treeDropNode Is m_treeDropNodeHover Then
                    'Timer can only be half a second, therefore add a second on before comparing
                    'Operator implies we are not hovering over the last node, and not hovering over the node for a minimum time
                    If m_treeNodeHoverTime.AddSeconds(1) < Now And Not m_treeDropNode.Expanded Then
                        m_treeDropNode.Expand()
                    End If
                Else
                    'Reset node hover timer and capture hover node
                    m_treeNodeHoverTime = Now
                    ' Moving onto a different node restarts the hover timer.
                    m_treeDropNodeHover = m_treeDropNode
                End If

                ' On a refused target the highlight is removed, but m_treeDropNodeLast is kept,
                ' and DragDrop clears its style again.
                If e.Effect = DragDropEffects.None Then
                    If m_treeDropNodeLast IsNot Nothing Then
                        'clear last selected node
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    End If
                Else
                    ' Only one node is highlighted at a time. The previous highlight is cleared
                    ' before the new node is styled.
                    If m_treeDropNodeLast IsNot Nothing Then
                        'clear last selected node
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    End If

                    'Highlight the selected node
                    m_treeDropNodeLast = m_treeDropNode
                    m_treeDropNodeLast.FullRowBackground = True
                    m_treeDropNodeLast.Style = m_treeDropElementStyle

                End If
            End If
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' This relies on m_treeDragNode from MouseDown and m_treeDropNode from DragOver. The drop only
    ''' arrives when DragOver left a Move effect, which it sets only for the pairs it accepts.
    ''' </summary>
    Private Sub tree_explorer_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragDrop
        'Grandfather node is the parent of the tag
        Dim dropToNodeObject As SoilMate.Data.Explorer = CType(m_treeDropNode.Parent.Tag, ExplorerNode).NodeObject
        ' The IDs come from the dragged and dropped nodes themselves, while the types come from
        ' their parents.
        Dim dropToNodeID As Long = CType(m_treeDropNode.Tag, ExplorerNode).NodeID
        Dim dragNodeObject As SoilMate.Data.Explorer = CType(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject
        Dim dragNodeID As Long = CType(m_treeDragNode.Tag, ExplorerNode).NodeID

        'Clear the last selected node
        If m_treeDropNodeLast IsNot Nothing Then
            'clear last selected node
            m_treeDropNodeLast.FullRowBackground = False
            m_treeDropNodeLast.Style = tree_explorer.NodeStyle
        End If

        'actions for farm drop into
        If TypeOf dropToNodeObject Is Farm Then
            'In the case of paddock, the drag node represents the paddock being dragged
            'the drag2 node represents the farm to be dragged to
            If TypeOf dragNodeObject Is Paddock Then
                Dim dragPaddock As New Paddock
                dragPaddock.loadDetail(SoilMate.Data.EditModes.Edit, dragNodeID) 'use drag object as we need to no which farm to take it from
                If Not dragPaddock.movePaddock(dropToNodeID) Then
                    MessageBox.Show("Unable to move the selected Paddock to the desired Farm." & vbNewLine & dragPaddock.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            ElseIf TypeOf dragNodeObject Is Farm Then
                'in the case of farm, we are merging multiple farms into a single farm.
                Dim farmToBeCombined As New Farm
                farmToBeCombined.loadDetail(SoilMate.Data.EditModes.Edit, dragNodeID)
                ' Answering No exits with no data changed.
                If MessageBox.Show("Continuing with this action will cause you to lose any Growing Season Comments Associated with " & farmToBeCombined.FarmName & vbNewLine & "Do you wish to continue?", "Farm Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                If Not farmToBeCombined.combineFarm(dropToNodeID) Then
                    MessageBox.Show("Unable to Combine the selected Farms." & vbNewLine & farmToBeCombined.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf TypeOf dropToNodeObject Is Paddock Then
            'In the case of paddock drop into a paddock there is actions depending on the type of node dragged
            If TypeOf dragNodeObject Is Paddock Then
                Dim paddockToBeCombined As New Paddock
                paddockToBeCombined.loadDetail(SoilMate.Data.EditModes.Edit, dragNodeID)
                If MessageBox.Show("Continuing with this action will cause you to lose any Notes Associated with " & paddockToBeCombined.PaddockName & vbNewLine & "Do you wish to continue?", "Paddock Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                If Not paddockToBeCombined.combinePaddock(dropToNodeID) Then
                    MessageBox.Show("Unable to Combine the selected Paddocks." & vbNewLine & paddockToBeCombined.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            ElseIf TypeOf dragNodeObject Is LabTestGroup Then
                'For a kit number drop of paddock, we are moving the recommendation kit to the selected paddock
                Dim labTestResultMove As New LabTest(LabTest.KeyCols.LabTestGroupID, dragNodeID)

                'For the moment, only deal with single recommendations
                For Each dr As DataRow In labTestResultMove.getListRows(Nothing).Rows
                    Dim frmMoveTo As New frmWizardRecommendationMove(New LabTest(LabTest.ResultSources.RALTEVIA), CLng(dr.Item("LabTestID")), dropToNodeID)
                    frmMoveTo.ShowDialog()

                    Exit For
                Next
            End If
        ElseIf TypeOf dropToNodeObject Is Organisation Then
            'for trading name drop into trading name
            If TypeOf dragNodeObject Is Organisation Then
                Dim organisationTocombined As New Organisation
                organisationTocombined.loadDetail(SoilMate.Data.EditModes.Edit, dragNodeID)
                If MessageBox.Show("After farms and paddocks are merged to the destination trading name,  '" & organisationTocombined.OrganisationName & "' Trading Name will be removed. " & vbNewLine & "Do you wish to continue?", "Trading Name Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                organisationTocombined.combineOrganisation(dropToNodeID)

            End If
        End If
    End Sub


#End Region

#Region "   Events - tree list view"

    Private Sub list_Explorer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim eNode As SoilMate.Data.ExplorerNode
        Dim eObject As SoilMate.Data.Explorer
        Dim objectID As Long

        Try
            WriteLog("list_Explorer_DoubleClick - Start")
            If list_Explorer.SelectedItems.Count = 0 Then Exit Sub

            eNode = CType(list_Explorer.SelectedItems(0).Tag, SoilMate.Data.ExplorerNode)
            If eNode Is Nothing Then Exit Sub
            eObject = eNode.NodeObject
            objectID = eNode.NodeID

            ' With no default menu item, a double click falls back to the explore action.
            If eObject.PopupMenuItemCollection.DefaultPopupMenuItem Is Nothing Then
                menu_Explore_Click(sender, e)
            Else
                eObject.PopupMenuItemCollection.DefaultPopupMenuItem.ExplorerNode = eObject
                ' CInt throws an OverflowException for IDs above 2,147,483,647. That exception
                ' ends up in the log through the Catch below.
                eObject.PopupMenuItemCollection.DefaultPopupMenuItem.NodeIDCollection = (New Integer() {CInt(objectID)}).ToList
                eObject.PopupMenuItemCollection.DefaultPopupMenuItem.ClickMenuItem()
            End If
        Catch ex As Exception
            ' Exceptions here are logged only, not shown to the user.
            WriteLog("list_Explorer_DoubleClick Unhandled - " & ex.ToString)
        Finally
            WriteLog("list_Explorer_DoubleClick - End")
        End Try
    End Sub

    Private Sub list_Explorer_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Dim eNode As SoilMate.Data.ExplorerNode
        Dim plc As SoilMate.Data.ExplorerListColumn

        Try
            WriteLog("list_Explorer_ColumnClick - Start")
            If m_currentListNode Is Nothing Then Exit Sub

            eNode = CType(m_currentListNode.Tag, SoilMate.Data.ExplorerNode)
            If eNode.NodeObject Is Nothing Then Exit Sub

            ' The column index maps to the order of getListRowsColumns, so the list view columns
            ' must be in that same order.
            plc = eNode.NodeObject.getListRowsColumns()(e.Column)

            setSort(plc.Column)
        Catch ex As Exception
            WriteLog("list_Explorer_ColumnClick Unhandled - " & ex.ToString)
        Finally
            WriteLog("list_Explorer_ColumnClick - End")
        End Try
    End Sub

    Private Sub list_Explorer_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            WriteLog("list_Explorer_Click - Start")
            populateMenu(MenuSources.List)
        Catch ex As Exception
            WriteLog("list_Explorer_Click Unhandled - " & ex.ToString)
        Finally
            WriteLog("list_Explorer_Click - End")
        End Try

    End Sub

#End Region

#Region "   Events - tree filter control"

    Private Sub fltExplorer_FilterApplied()
        setRowFilter(fltExplorer.RowFilter)
    End Sub

#End Region

#Region "   Events - tree filter combo"

    Private Sub cboTreeFilter_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim treeSelIdx As Integer = If(tree_explorer.SelectedNode Is Nothing, -1, tree_explorer.SelectedNode.Index)
        Dim treeSelNode As DevComponents.AdvTree.Node = tree_explorer.SelectedNode

        ' Set filter and clear cache
        m_explorerFilter.ExplorerFilterType = CType(CType(sender, ComboBox).SelectedValue.ExplorerFilterType, ExplorerFilterTypes)
        ' The cache is cleared so the new filter is applied to freshly loaded rows.
        m_explorerFilter.clearCache()

        'Collapse all treeviews
        For Each tree As DevComponents.AdvTree.AdvTree In m_treeViews
            Dim treeNode As SoilMate.Data.ExplorerNode
            treeNode = CType(tree.Tag, SoilMate.Data.ExplorerNode)
            ' Setting TreeInit to False makes initTree repopulate each cleared tree.
            treeNode.TreeInit = False
            tree.Nodes.Clear()
        Next


        'One way or another, the nodes has been cleared, so ensure we repopulate the root node
        initTree()

        If Not treeSelNode Is Nothing Then
            tree_explorer.SelectedNode = treeSelNode
        End If
        refreshCurrentViews()

    End Sub

#End Region


#Region "  Explorer Tree Methods"

    Private Sub populateIcons()
        Dim a As Assembly

        a = System.Reflection.Assembly.GetExecutingAssembly()

        Dim treeIco As New Data.ExplorerIcon

        treeIco.Icon = My.Resources.ClosedFolder.ToBitmap
        treeIco.SelectedIcon = My.Resources.OpenFolder.ToBitmap
        m_explorerIconCollection.Add(GetType(Data.Folder).Name, treeIco)

        populateIcon(GetType(Data.Organisation))
        populateIcon(GetType(Data.Farm))
        populateIcon(GetType(Data.Paddock))
        populateIcon(GetType(Data.SeasonYear), "GrowingSeason")
        populateIcon(GetType(Data.ManagementZone))
        populateIcon(GetType(Data.PaddockSection))

        'Lab test icon used for lab test groups, lab tests and lab Result
        populateIcon(GetType(LabTestGroup))
        ' An associated type shares the same icon object as fromType, so fromType must already be
        ' registered. Dictionary.Add throws on a duplicate key, so each type can be registered
        ' only once.
        populateIconAssociate(GetType(LabTestGroup), GetType(LabTest))
        populateIconAssociate(GetType(LabTestGroup), GetType(LabTestAnalyte))
        populateIconAssociate(GetType(LabTestGroup), GetType(RecommendationLabTest))

        'Recommendations & lab test results
        populateIcon(GetType(Data.Recommendation))
        populateIconAssociate(GetType(Data.Recommendation), GetType(RecommendationGroup))

        populateIcon(GetType(Data.GrowingSeasonCrop))
        populateIcon(GetType(Data.Contact))
        populateIcon(GetType(Data.EvaluationModelParameter))

        populateIcon(GetType(Data.Explorer), "SoilMateExplorer")

    End Sub

    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim iconName As String

        iconName = Name
        If iconName = "" Then iconName = Type.Name

        Dim a As Assembly
        Dim eIco As ExplorerIcon

        a = System.Reflection.Assembly.GetExecutingAssembly()

        eIco = New ExplorerIcon
        ' The resource name is "SoilMate.<name>.ico", for example "SoilMate.Farm.ico". A missing
        ' resource gives no stream, and the Icon constructor then throws.
        eIco.Icon = New Icon(a.GetManifestResourceStream("SoilMate." & iconName & ".ico"), 16, 16).ToBitmap
        eIco.SelectedIcon = eIco.Icon
        ' The icon is keyed by the type name even when a different resource name was used, as with
        ' SeasonYear and "GrowingSeason".
        m_explorerIconCollection.Add(Type.Name, eIco)
    End Sub

    Private Sub populateIconAssociate(ByVal fromType As Type, ByVal toType As Type)
        m_explorerIconCollection.Add(toType.Name, m_explorerIconCollection(fromType.Name))
    End Sub

    Private Sub populateTreeFilter()
        'We can use this to pre-populate tasks that are active
        'In other cases, we can use the filters to setup analyte/nutrient value combos 

        'Set Tree filter to default - this should be populated by configuration
        m_explorerFilter.ExplorerFilterType = ExplorerFilterTypes.All
        m_treeFilterCollection = New List(Of TreeFilter)
        m_treeFilterCollection.Add(New TreeFilter(ExplorerFilterTypes.All, "All"))

        m_treeFilterCollection.Add(New TreeFilter(ExplorerFilterTypes.WorkRequired, "Work required"))
    End Sub


    Private Sub loadTreeViews()

        Dim adviserName As String = m_dataUtil.getRefText("vw_Adviser_List", "AdviserID", g_currentUserAdviserID, "Name")

        Dim advisers As Data.Adviser = New Data.Adviser

        Dim folder As SoilMate.Data.Folder
        Dim labTestFolder As SoilMate.Data.Folder

        'Management folder
        folder = New SoilMate.Data.Folder("", 0)
        With folder
            .addNode("Growing Seasons", New SoilMate.Data.SeasonYear)
            .addNode("Contacts", New SoilMate.Data.Contact)

            ' This node is added only when the licence allows it.
            If g_currentUserLicenceDetail.ShowRALTEVIA() Then
                .addNode("Evaluation Model Parameters", New SoilMate.Data.EvaluationModelParameter)
            End If

            .addNode("Other Products", New SoilMate.Data.OtherBlend)

            .addNode("Current Adviser - " & adviserName, advisers.getChildNode(g_currentUserAdviserID))
            .addNode("Advisers", advisers)
        End With

        'lab tests
        labTestFolder = New SoilMate.Data.Folder("", 0)
        With labTestFolder
            .addNode("Sample Logging", New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged))
            .addNode("Unmatched Lab Tests", New LabTest(LabTest.ResultSources.SoilMate))
            .addNode("Lab Tests Matched", New LabTestPrelogged(LabTestPrelogged.ListModes.Matched))

            .addNode("Lab Tests - All", New LabTestGroup())
        End With


        'Empty navigation pane and list of available tree views
        navigation_Tree.Items.Clear()
        m_treeViews = New List(Of DevComponents.AdvTree.AdvTree)
        tree_explorer = Nothing

        ' Case 1 and Case Else build the same Management panel. Only 2 gives Trading Names. Every
        ' branch adds exactly one panel before m_treeViews(0) is read below.
        Select Case m_TVListType
            Case 2
                AddNavigationPanel("Trading Names", New Data.Organisation, Nothing, True)
            Case 1
                AddNavigationPanel("Management", folder, g_iconManagementFolder.ToBitmap, False)
            Case Else
                AddNavigationPanel("Management", folder, g_iconManagementFolder.ToBitmap, False)
        End Select

        navigation_Tree.RecalcLayout()

        Dim mustResetNavigationPaneButtons As Boolean = True
        'Try and get navigationpane layout from config directory
        Try
            Dim xmlPath As String = IO.Path.Combine(Application.StartupPath, "navigation_tree.xml")

            Dim xmlDoc As New System.Xml.XmlDocument
            ' With no resolver, external DTDs and entities in the layout file are not fetched.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(xmlPath)

            Dim navigationbarNodes As System.Xml.XmlNodeList = xmlDoc.GetElementsByTagName("navigationbar")
            'count of number of child nodes under the navigationbar node
            If navigationbarNodes(0).ChildNodes.Count = navigation_Tree.Items.Count Then
                'Ok, we probably have a valid navigation pane layout file, load it up!
                mustResetNavigationPaneButtons = False
                navigation_Tree.LoadLayout(xmlPath)
                'Ensure all buttons are visible
                For Each btn As ButtonItem In navigation_Tree.Items
                    ' The saved layout may have hidden buttons, so all are forced visible.
                    btn.Visible = True
                Next
            End If
        Catch ex As Exception
            'We may be upgrading from a previous version, just ignore
        End Try

        'By default firstly set all buttons to visible
        If mustResetNavigationPaneButtons Then
            For Each btn As ButtonItem In navigation_Tree.Items
                ' ShowMoreButtons is called once for each button, so every button ends up shown on
                ' the bar.
                navigation_Tree.NavigationBar.ShowMoreButtons()
            Next
            navigation_Tree.RecalcLayout()
        End If


        'Set default
        CType(navigation_Tree.Items(0), DevComponents.DotNetBar.ButtonItem).Checked = True
        Application.DoEvents()
        tree_explorer = m_treeViews(0)
        initTree()

    End Sub

#End Region

End Class
