Imports DevComponents.AdvTree
Imports SoilMate.Data
Imports SoilMate.Merge

''' <summary>
''' Shows organisations at the top level and loads children only when a branch opens.
''' SelectedExplorer and SelectedID are set only when OK is pressed on a tagged node.
''' </summary>
Public Class frmTreeSelection

    ''' <summary>
    ''' Keyed by type Name. A child whose type has no entry here is never added to the tree.
    ''' </summary>
    Private m_explorerIconCollection As New Hashtable
    Private m_selectedExplorer As SoilMate.Data.Explorer
    Private m_selectedID As Long
    Private m_dataUtil As New DataUtil

    Private Sub frmTreeSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SoilMate

        'Add icons
        populateIcons()

        'Add data
        populateTreeNodesChild(tree_Export.Nodes, New Organisation)

        ' Cleared after loading so the properties return Nothing and 0 unless OK picks a node.
        m_selectedExplorer = Nothing
        m_selectedID = CLng(0)
    End Sub

    Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click
        If tree_Export.SelectedNode Is Nothing Then
            Return
        End If

        ' A node without a Tag leaves the properties at Nothing and 0, but the result is still OK.
        Dim node As ExplorerTreeNode = CType(tree_Export.SelectedNode.Tag, ExplorerTreeNode)
        If node IsNot Nothing Then
            m_selectedExplorer = node.NodeObject
            m_selectedID = CType(node.NodeID, Long)
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Public ReadOnly Property SelectedExplorer() As Data.Explorer
        Get
            Return m_selectedExplorer
        End Get
    End Property

    Public ReadOnly Property SelectedID() As Long
        Get
            Return m_selectedID
        End Get
    End Property


    Private Sub populateIcons()
        Dim ass As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly

        'handle folders explicitly
        Dim explorerIcon As New Merge.ExplorerIcon
        Dim ic As Icon = My.Resources.ClosedFolder
        ' The index is taken before Add, so it points at the image about to be added. For folders
        ' that is 0 for closed and 1 for open.
        explorerIcon.ImageIndex = imlTreeView.Images.Count
        imlTreeView.Images.Add(ic)
        ic = My.Resources.OpenFolder
        explorerIcon.SelectedImageIndex = imlTreeView.Images.Count
        imlTreeView.Images.Add(ic)
        ' Hashtable.Add throws on a duplicate key, so each type can be registered only once.
        m_explorerIconCollection.Add(GetType(SoilMate.Data.Folder).Name, explorerIcon)


        'handle all image icons in the assembly that match to SoilMate exports
        populateIcon(GetType(SoilMate.Data.Organisation))
        populateIcon(GetType(SoilMate.Data.Farm))
        populateIcon(GetType(SoilMate.Data.Paddock))
    End Sub

    Private Sub populateIconAssociate(ByVal fromType As Type, ByVal toType As Type)
        ' Shares the source type's icon. It throws if toType is already registered.
        m_explorerIconCollection.Add(toType.Name, m_explorerIconCollection(fromType.Name))
    End Sub

    Private Sub populateIcon(ByVal Type As System.Type, Optional ByVal Name As String = "")

        Dim explorerIcon As New Merge.ExplorerIcon
        Dim ass As System.Reflection.Assembly

        ass = System.Reflection.Assembly.GetExecutingAssembly

        Dim NodeName As String = Name
        If NodeName = "" Then
            NodeName = Type.Name
        End If

        ' The resource name is built from the type name, for example "SoilMate.Farm.ico", and must
        ' match an embedded resource exactly.
        Dim ic As System.Drawing.Icon = New System.Drawing.Icon( _
        ass.GetManifestResourceStream("SoilMate." & NodeName & ".ico"))

        explorerIcon.ImageIndex = imlTreeView.Images.Count
        explorerIcon.SelectedImageIndex = explorerIcon.ImageIndex
        imlTreeView.Images.Add(ic)


        ' Always keyed by Type.Name, so a custom Name only changes which resource file is read.
        m_explorerIconCollection.Add(Type.Name, explorerIcon)

    End Sub


    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)
        If parentNode Is Nothing Then
            Exit Sub
        End If

        tree_Export.SuspendLayout()

        populateTreeNodes(parentNode)

        tree_Export.ResumeLayout()

    End Sub

    'reload tree start from parent node
    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)
        ' Syncs the children with the database: adds new rows, renames existing nodes and removes
        ' nodes whose rows are gone.
        Dim nodeData As ExplorerTreeNode = CType(parentNode.Tag, ExplorerTreeNode)
        Dim explorer As Explorer
        Dim treeNode As DevComponents.AdvTree.Node
        Dim nodes As DevComponents.AdvTree.NodeCollection
        Dim elementid As Long
        If nodeData Is Nothing Then
            Return
        End If

        'if it's not got a node explorer associated it, don't show on the tree
        explorer = CType(nodeData.NodeChildObject, Explorer)
        If explorer Is Nothing Then
            Exit Sub
        End If

        'pick up parent node collection and add children
        nodes = parentNode.Nodes


        ' Need to check if nodes exist in database that are not in tree and delete old tree ones that are no longer in database
        Dim dtNodes As DataTable = explorer.getListRows(Nothing)
        If dtNodes Is Nothing Then
            MsgBox("Unable to display tree node for object " & nodeData.NodeChildObject.GetType.ToString & vbCrLf & "Error: " & explorer.LastError)
            Exit Sub
        End If

        For Each eRow As DataRow In dtNodes.Rows
            elementid = CLng(eRow(explorer.getColumnID))

            treeNode = Nothing

            For Each temp As DevComponents.AdvTree.Node In nodes
                Dim nData As ExplorerTreeNode = CType(temp.Tag, ExplorerTreeNode)
                If nData.NodeID = elementid Then
                    treeNode = temp
                    Exit For
                End If
            Next

            If treeNode Is Nothing Then
                ' Appending "" turns a DBNull name into an empty string.
                populateTreeNodeAdd(elementid, CType(eRow.Item(explorer.getColumnName) & "", String), nodes, nodeData.NodeChildObject)
            Else
                'reset the text if there has been a change in the name to keep the tree synced up
                treeNode.Text = CType(eRow.Item(explorer.getColumnName) & "", String)

            End If

        Next

        ' Now check for tree nodes that are not in the datatable and remove - backwards so as not to worry about loop variable being out of bound for children list
        For index As Long = nodes.Count - 1 To 0 Step -1
            Dim nData As ExplorerTreeNode
            nData = CType(nodes.Item(CInt(index)).Tag, ExplorerTreeNode)

            If nData IsNot Nothing Then
                elementid = nData.NodeID
                Dim bFound As Boolean = False
                For Each row As DataRow In dtNodes.Rows
                    If elementid = row.Item(explorer.getColumnID) Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    ' Nodes without a Tag are never removed.
                    nodes.Item(CInt(index)).Tag = Nothing
                    nodes.RemoveAt(CInt(index))
                End If
            End If

        Next
    End Sub

    'Reload tree with tree children excluding parents
    Private Sub populateTreeNodesChild(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As Data.Explorer)
        ' Lists every row of this explorer as top-level nodes, with no parent filter.
        Dim eRows As DataTable = explorer.getListRows(Nothing)
        If eRows Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorer.GetType.ToString & vbCrLf & "Error: " & explorer.LastError)
            Return
        End If

        For Each eRow As DataRow In eRows.Rows
            'add the node
            populateTreeNodeAdd(CLng(eRow.Item(explorer.getColumnID)), eRow.Item(explorer.getColumnName) & "", nodes, explorer)
        Next
    End Sub

    Private Sub populateTreeNodeAdd(ByVal nodeID As Long, ByVal nodeName As String, _
                ByVal nodes As DevComponents.AdvTree.NodeCollection, _
                ByVal explorer As Data.Explorer)

        Dim nodeData As ExplorerTreeNode
        Dim treeNode As DevComponents.AdvTree.Node


        'tests and lab test appear as children without their children
        'so they are dealt with differently from how you would expect.
        If nodeName = "Lab Test Processing" Then Exit Sub

        ' This child is only a probe of its type and is discarded. The tag gets a fresh one from
        ' getChildNode.
        Dim newExplorer As Explorer = explorer.getChildNode(nodeID)
        If TypeOf (newExplorer) Is Data.LabTest AndAlso _
            Not TypeOf (explorer) Is LabTestGroup Then
            Exit Sub
        Else
            ' not a uiParent node
            If newExplorer IsNot Nothing AndAlso m_explorerIconCollection(newExplorer.GetType.Name) Is Nothing Then
                Return
            End If
            newExplorer = Nothing
        End If

        'which node are we looking for ie folder or actual child 
        'we should refresh the tag
        nodeData = New ExplorerTreeNode
        ' The ID must fit an Int32, or the conversion overflows.
        nodeData.NodeID = System.Convert.ToInt32(nodeID)
        nodeData.NodeObject = explorer
        nodeData.NodeChildObject = explorer.getChildNode(nodeID)

        'add child node to tree
        treeNode = New DevComponents.AdvTree.Node
        treeNode.Text = nodeName
        treeNode.Tag = nodeData
        ' The expand button is always shown so BeforeExpand can load children that have not been
        ' fetched yet.
        treeNode.ExpandVisibility = eNodeExpandVisibility.Visible

        'add the appropriate icon
        Dim explorerIcon As Merge.ExplorerIcon = CType(m_explorerIconCollection(explorer.GetType.Name), Merge.ExplorerIcon)

        If explorerIcon Is Nothing Then
            explorerIcon = CType(m_explorerIconCollection(GetType(Data.Explorer).Name), Merge.ExplorerIcon)
        End If

        treeNode.ImageIndex = explorerIcon.ImageIndex
        treeNode.ImageExpandedIndex = explorerIcon.SelectedImageIndex

        'Insert at the end
        nodes.Add(treeNode)
    End Sub


    ''' <summary>
    ''' Reloads the children from the database every time a branch opens.
    ''' </summary>
    Private Sub tree_Export_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Export.BeforeExpand

        Me.Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Me.Cursor = Cursors.Default

    End Sub

End Class
