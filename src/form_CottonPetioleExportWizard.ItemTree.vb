Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    Private m_htEvaluationPlant As New Hashtable()
    Private m_explorerIconCollection As New Hashtable
    Private m_dataUtil As New SoilMate.Data.DataUtil
    ''' <summary>
    ''' 0 until the load check runs, -1 when no Excel ProgID is registered.
    ''' </summary>
    Private m_nExcelVersion As Integer = 0
    Private m_PaddockName As String = ""
    Private m_TradingName As String = ""
    Private m_FarmName As String = ""
    Private m_InCropNDataCount As Integer = 0
    'SRA Calcs
    Dim P_Lin_bx As Decimal = 0
    Dim P_Lin_a As Decimal = 0
    Dim P_Lin_bx_Status As String = ""

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate

    End Sub

    Private Sub form_CottonPetioleWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' GetTypeFromProgID returns Nothing when no Excel ProgID is registered, so -1 marks "no
        ' spreadsheet program" and the chart options are switched off before any tree loading.
        If GetTypeFromProgID("Excel.Application") Is Nothing Then
            m_nExcelVersion = -1
            disableChartOption()
        End If

        'load tree icons here once at program load
        populateIcons()

        'load export tree
        tree_Export.MultiSelect = False
        ' Only organisations are loaded here, all unchecked; farms and paddocks are added when a
        ' node is expanded.
        populateTreeNodesChild(tree_Export.Nodes, New SoilMate.Data.Organisation, False)

        'Growing  season start Date is 1st July
        If Month(Now) < 7 Then
            ' Before July the season began on 1 July of the previous year: in March the range
            ' starts the prior July, in August it starts this July. The string is converted to a
            ' Date on assignment.
            dateFrom.Value = "01-Jul-" & (Year(Now) - 1).ToString
        Else
            dateFrom.Value = "01-Jul-" & (Year(Now)).ToString
        End If
        dateTo.Value = Now

    End Sub

    Private Sub populateIcons()
        'populate node images from resources
        populateIcon(GetType(SoilMate.Data.Organisation))
        populateIcon(GetType(SoilMate.Data.Farm))
        populateIcon(GetType(SoilMate.Data.Paddock))
    End Sub

    Private Sub populateIcon(ByVal Type As System.Type, Optional ByVal Name As String = "")
        'create custom object that stores index information for this icon type.
        Dim explorerIcon As New form_CottonPetioleExportWizard.ExplorerIcon
        Dim assembly As System.Reflection.Assembly
        assembly = System.Reflection.Assembly.GetExecutingAssembly()

        'preload icons
        Dim ino As Icon
        Dim nameIcon As String = Name
        If nameIcon = "" Then nameIcon = Type.Name
        ' The resource name is built from the type name, e.g. Farm gives "SoilMate.Farm.ico".
        ino = New Icon(assembly.GetManifestResourceStream("SoilMate." & nameIcon & ".ico"))
        'insert into imagelist
        explorerIcon.ImageIndex = imagelist_TreeView.Images.Count
        explorerIcon.SelectedImageIndex = explorerIcon.ImageIndex
        imagelist_TreeView.Images.Add(ino)

        'insert custom object into icon index collection
        m_explorerIconCollection.Add(Type.Name, explorerIcon)
    End Sub


#Region "TREE MANIPULATION BELOW"


#Region "POPULATE TREE FUNCTION"

    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)
        'replace filler node with the real nodes

        If parentNode Is Nothing Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        ' Layout is suspended while nodes are cleared, added and removed, then resumed once.
        tree_Export.SuspendLayout()

        ' A lone "*" filler is removed before the merge; a node that is already populated keeps
        ' its children so they are updated in place rather than rebuilt.
        If Not isTreeNodePopulated(parentNode.Nodes) Then
            parentNode.Nodes.Clear()
        End If
        populateTreeNodes(parentNode)

        tree_Export.ResumeLayout()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)
        Dim explorerTreeNode As SoilMate.Data.ExplorerTreeNode
        ' The Tag holds the node's ExplorerTreeNode; an untagged node has nothing to load.
        explorerTreeNode = parentNode.Tag
        If explorerTreeNode Is Nothing Then Exit Sub

        Dim explorer As SoilMate.Data.Explorer = explorerTreeNode.NodeChildObject
        If explorer Is Nothing Then Exit Sub

        Dim colNodes As DevComponents.AdvTree.NodeCollection = parentNode.Nodes
        Dim node As DevComponents.AdvTree.Node
        Dim existingNodeID As Long

        'append new child nodes.
        Dim dataTable As DataTable = explorer.getListRows(Nothing)
        ' Nothing from getListRows signals a failed query; existing children are left as they are.
        If dataTable Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorerTreeNode.NodeChildObject.GetType.ToString & vbCrLf & _
                            "Error: " & explorer.LastError)
            Exit Sub
        End If

        'check node ID's against current ones, add new ones if necessary.
        For Each dataRow As DataRow In dataTable.Rows
            existingNodeID = dataRow(explorer.getColumnID)

            Dim existingNode As DevComponents.AdvTree.Node = Nothing
            For Each node In colNodes
                Dim existingExplorerTreeNode As SoilMate.Data.ExplorerTreeNode
                existingExplorerTreeNode = node.Tag
                If existingExplorerTreeNode.NodeID = existingNodeID Then
                    existingNode = node
                    Exit For
                End If
            Next

            If existingNode Is Nothing Then
                ' Appending "" turns the column value into a String before it is used as node
                ' text.
                populateTreeNodeAdd(existingNodeID, dataRow(explorer.getColumnName) & "", colNodes, explorerTreeNode.NodeChildObject, False)
            Else
                existingNode.Text = dataRow(explorer.getColumnName) & ""
            End If

        Next

        'delete nodes that are no longer available
        Dim y As Long
        ' Walks backwards so RemoveAt does not shift the indexes still to be visited.
        For y = colNodes.Count - 1 To 0 Step -1
            Dim existingExplorerTreeNode As SoilMate.Data.ExplorerTreeNode
            existingExplorerTreeNode = colNodes(y).Tag
            If existingExplorerTreeNode Is Nothing Then
                Continue For
            End If
            existingNodeID = existingExplorerTreeNode.NodeID

            Dim found As Boolean = False
            For Each dataRow As DataRow In dataTable.Rows
                ' A node stays only if its ID is still among the returned rows.
                If existingNodeID = dataRow(explorer.getColumnID) Then
                    found = True
                    Exit For
                End If
            Next

            If Not found Then
                colNodes(y).Tag = Nothing
                colNodes.RemoveAt(y)
            End If
        Next

    End Sub

    Private Sub populateTreeNodesChild( _
                ByVal nodes As DevComponents.AdvTree.NodeCollection, _
                ByVal explorer As SoilMate.Data.Explorer, _
                ByVal checked As Boolean)
        Dim dataTable As DataTable = explorer.getListRows(Nothing)
        If dataTable Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorer.GetType.ToString & vbCrLf & _
                            "Error: " & explorer.LastError)
        Else
            For Each dataRow As DataRow In dataTable.Rows
                populateTreeNodeAdd(dataRow(explorer.getColumnID), dataRow(explorer.getColumnName) & "", nodes, explorer, checked)
            Next
        End If

    End Sub

    Private Sub populateTreeNodeAdd( _
                ByVal nodeID As Long, ByVal nodeName As String, _
                ByVal nodes As DevComponents.AdvTree.NodeCollection, _
                ByVal explorer As SoilMate.Data.Explorer, ByVal checked As Boolean)
        Dim explorerTreeNode As New SoilMate.Data.ExplorerTreeNode
        explorerTreeNode.NodeID = nodeID
        'set node's type
        explorerTreeNode.NodeObject = explorer
        'set child pointer
        If TypeOf explorer Is SoilMate.Data.Organisation Then
            ' The child object is the query for the next level: an organisation lists its farms
            ' and a farm lists its paddocks. A paddock gets none, so expanding it adds nothing.
            explorerTreeNode.NodeChildObject = New SoilMate.Data.Farm(SoilMate.Data.Farm.KeyCols.OrganisationID, nodeID)
        ElseIf TypeOf explorer Is SoilMate.Data.Farm Then
            explorerTreeNode.NodeChildObject = New SoilMate.Data.Paddock(SoilMate.Data.Paddock.KeyCols.FarmID, nodeID)
        Else
            explorerTreeNode.NodeChildObject = Nothing
        End If

        'create node
        Dim item As New DevComponents.AdvTree.Node()
        item.Text = nodeName
        item.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
        item.CheckBoxVisible = True
        item.Checked = checked
        ' Shows the expand button before any children exist, so BeforeExpand can load them on
        ' demand.
        item.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
        item.Tag = explorerTreeNode
        Dim explorerIcon As ExplorerIcon
        ' Icons are keyed by type name, as stored by populateIcon.
        explorerIcon = m_explorerIconCollection(explorer.GetType.Name)
        If explorerIcon Is Nothing Then
            explorerIcon = m_explorerIconCollection(GetType(SoilMate.Data.Explorer).Name)
        End If
        item.ImageIndex = explorerIcon.ImageIndex
        item.ImageExpandedIndex = explorerIcon.SelectedImageIndex

        'append this item to its parent
        nodes.Add(item)

    End Sub

    ''' <summary>
    ''' False only for a single untagged "*" child, the marker of a node never expanded.
    ''' </summary>
    Private Function isTreeNodePopulated(ByVal Nodes As DevComponents.AdvTree.NodeCollection) As Boolean
        'check tree node
        'if lone child node is selected
        'item = * 
        'and item.tag = nothing
        'then this node has not been expanded by the user.
        If Nodes.Count = 1 AndAlso Nodes(0).Text = "*" AndAlso Nodes(0).Tag Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    'header node = node and its parents
    'nodeID = header node's ID
    Private Sub checkTreeNodes(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal checked As Boolean, Optional ByVal NodeID As Integer? = Nothing)

        'check ths =ID not equal to me and me is checked, if so uncheck it
        'do to children
        If nodes Is Nothing Then Exit Sub

        ' The owning node has no parent, so it is an organisation; checking one clears the other
        ' organisations so only one stays selected.
        If nodes.ParentNode.Parent Is Nothing Then
            'if no parent, then node = org
            'uncheck all other orgs.
            If NodeID IsNot Nothing Then
                For Each nodeOrg As DevComponents.AdvTree.Node In tree_Export.Nodes
                    If nodeOrg.Tag.NodeID <> NodeID And _
                        nodeOrg.Checked = True And _
                        checked = True Then
                        ' Only a check clears others; unchecking never changes another node.
                        nodeOrg.Checked = False
                    End If
                Next
            End If
        Else
            'node is farm or paddock
            'need to uncheck all other farms or paddocks for this header
            For Each item As DevComponents.AdvTree.Node In nodes.ParentNode.Parent.Nodes
                'if checked = true, do to current nodeid not equal to me
                '    uncheck it
                If item.Tag.NodeID <> NodeID And _
                    item.Checked = True And _
                    checked = True Then
                    ' Keeps at most one checked farm or paddock under the same parent.
                    item.Checked = False
                End If
            Next
        End If

        'do to children
        For Each node As DevComponents.AdvTree.Node In nodes
            ' Recurses with each node's own ID, so every level below applies the same one-checked
            ' rule.
            checkTreeNodes(node.Nodes, checked, node.Tag.NodeID)
        Next

    End Sub


#End Region

#Region "NODE EXPANDS, SELECTIONS"

    Private Sub tree_Export_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Export.BeforeExpand
        Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Cursor = Cursors.Default
    End Sub

#End Region


#End Region

End Class
