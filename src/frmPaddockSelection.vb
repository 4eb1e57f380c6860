' Shows a modal dialog for picking one paddock from a tree of organisations, farms and paddocks
' that loads its children only when a node is expanded. On load it registers icons, adds the
' top-level organisation rows, then reopens the tree down to the last chosen paddock. Each node's
' Tag holds an ExplorerTreeNode with the row ID, the explorer that produced the row and the
' explorer for its children, and expanding a node matches its children against fresh rows. OK
' accepts only a paddock node and saves its ID for next time. Create New opens an add dialog and
' then reloads the tree with the new entry selected.
Imports DevComponents.AdvTree
Imports System.Windows.Forms
Imports System.Reflection
Imports DevComponents.DotNetBar
Imports System.Collections
Imports ns = SoilMate

Public Class frmPaddockSelection
    ''' <summary>
    ''' Maps a type name to its ExplorerIcon. It must be filled before any node is added, because
    ''' populateTreeNodeAdd looks up icons by explorer type name.
    ''' </summary>
    Private m_explorerIconCollection As New Hashtable
#Region " Private variables "

    ''' <summary>
    ''' Set only when OK accepts a paddock, so SelectedExplorer stays Nothing after a cancel.
    ''' </summary>
    Private m_selectedExplorer As Data.Explorer
    ''' <summary>
    ''' If a caller sets this before the dialog opens, it takes precedence over the stored setting
    ''' when restoreLastSelection runs.
    ''' </summary>
    Private m_selectedID As Long

    Private m_FarmID As Integer
    Private m_TradingNameID As Integer

    Private m_dataUtil As New Data.DataUtil

#End Region


    ''' <summary>
    ''' Icons are registered first because adding nodes reads them from m_explorerIconCollection.
    ''' </summary>
    Private Sub frmTreeSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.SoilMate
        populateIcons()


        ' Only organisation rows are added here; deeper levels load on expand.
        populateTreeNodesChild(tree_Export.Nodes, New Data.Organisation)

        m_selectedExplorer = Nothing

        restoreLastSelection()
    End Sub
    Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click
        If tree_Export.SelectedNode Is Nothing Then Exit Sub
        ' The Tag's NodeObject is the explorer that produced this row, so a paddock row's node
        ' carries a Data.Paddock.
        Dim exp As Data.ExplorerTreeNode = tree_Export.SelectedNode.Tag
        If exp IsNot Nothing Then
            If Not TypeOf exp.NodeObject Is Data.Paddock Then
                MsgBox("Please select a paddock.", vbCritical, "Paddock Selection")
            Else
                m_selectedExplorer = exp.NodeObject
                m_selectedID = exp.NodeID
                Me.DialogResult = Windows.Forms.DialogResult.OK
                ' Runs after m_selectedID is assigned so the stored value is the paddock just
                ' chosen.
                saveLastSelection()
                Close()
            End If
        End If
    End Sub
    Private Sub refreshNodes()

        tree_Export.Nodes.Clear()
        populateTreeNodesChild(tree_Export.Nodes, New Data.Organisation)
        m_selectedExplorer = Nothing
    End Sub
    Private Sub restoreLastSelection()
        Dim lastPaddockID As Integer = 0


        ' A preset ID wins; otherwise the setting is read, with "0" as the default when none is
        ' stored, and zero means nothing is restored.
        If m_selectedID <> 0 Then

            lastPaddockID = m_selectedID

        Else

            lastPaddockID = GetSetting(ApplicationTitle, Me.Name, "LastPaddockID", "0")

        End If

        If lastPaddockID <> 0 Then

            Dim db As New Linq.SoilMate_LinqDataContext(g_connectionString)
            ' Names are fetched along with IDs because the tree is searched by node Name, which
            ' populateTreeNodeAdd sets to the display name.
            Dim qry = (From x In db.Paddocks Where x.PaddockID = lastPaddockID Select x.PaddockID, x.FarmID,
                       x.Farm.OrganisationID, x.Farm.Organisation.OrganisationName, x.Farm.FarmName, PaddockName = x.PaddockName).FirstOrDefault

            If qry IsNot Nothing Then

                m_FarmID = qry.FarmID
                m_TradingNameID = qry.OrganisationID

                ' The tree is rebuilt so the search starts from freshly loaded organisation nodes.
                refreshNodes()

                ' Find with False searches only the top level; the farm and paddock searches pass
                ' True to search inside the expanded subtree.
                Dim n As Node = (From a As Node In tree_Export.Nodes.Find(qry.OrganisationName, False)).FirstOrDefault
                If n IsNot Nothing Then
                    ' Children are loaded explicitly before Find, since unexpanded nodes have none
                    ' yet.
                    populateTreeNode(n)
                    n.Expand()
                    Dim f As Node = (From a As Node In n.Nodes.Find(qry.FarmName, True)).FirstOrDefault
                    If f IsNot Nothing Then
                        populateTreeNode(f)
                        f.ExpandAll()
                        Try
                            ' First throws when no paddock name matches, and the empty Catch then
                            ' leaves the tree expanded with nothing selected.
                            Dim p As Node = (From a As Node In f.Nodes.Find(qry.PaddockName, True)).First
                            If p IsNot Nothing Then
                                tree_Export.SelectedNode = p
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
            db = Nothing
        End If
    End Sub
    Private Sub saveLastSelection()
        ' Stored under the application title and this form's name, the same keys that
        ' restoreLastSelection reads.
        SaveSetting(ApplicationTitle, Me.Name, "LastPaddockID", m_selectedID)
    End Sub
    Public ReadOnly Property SelectedExplorer() As Data.Explorer
        Get
            Return m_selectedExplorer
        End Get
    End Property

    Public Property SelectedID() As Long
        Get
            Return m_selectedID
        End Get
        Set(ByVal Value As Long)
            m_selectedID = Value
        End Set
    End Property

#Region " Icon "

    ''' <summary>
    ''' Folders get separate closed and open images, and the other types use one image for both
    ''' states. Each index is taken from Count before Add, so it points at the image being added.
    ''' </summary>
    Private Sub populateIcons()
        Dim dll As Assembly = Assembly.GetExecutingAssembly()
        Dim icon As Icon
        Dim explorerIcon As New Merge.ExplorerIcon

        icon = My.Resources.ClosedFolder

        explorerIcon.ImageIndex = Me.imlTreeView.Images.Count
        Me.imlTreeView.Images.Add(icon)
        icon = My.Resources.OpenFolder
        explorerIcon.SelectedImageIndex = Me.imlTreeView.Images.Count
        Me.imlTreeView.Images.Add(icon)

        m_explorerIconCollection.Add(GetType(Data.Folder).Name, explorerIcon)

        populateIcon(GetType(Data.Organisation))
        populateIcon(GetType(Data.Farm))
        populateIcon(GetType(Data.Paddock))

    End Sub
    Private Sub populateIconAssociate(ByVal fromType As Type, ByVal toType As Type)
        ' Reuses another type's icon under a new type name; Hashtable.Add throws if that name is
        ' already registered.
        m_explorerIconCollection.Add(toType.Name, m_explorerIconCollection(fromType.Name))
    End Sub
    ''' <summary>
    ''' The resource name comes from the optional Name or else the type name. For example, Data.Farm
    ''' loads "SoilMate.Farm.ico".
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim explorerIcon As New Merge.ExplorerIcon

        Dim dll As Assembly = Assembly.GetExecutingAssembly()
        Dim icon As Icon
        Dim iconName As String

        Select Case Name
            Case ""
                iconName = Type.Name
            Case Else
                iconName = Name
        End Select

        icon = New Icon(dll.GetManifestResourceStream("SoilMate." & iconName & ".ico"))
        explorerIcon.ImageIndex = Me.imlTreeView.Images.Count
        explorerIcon.SelectedImageIndex = explorerIcon.ImageIndex
        Me.imlTreeView.Images.Add(icon)
        m_explorerIconCollection.Add(Type.Name, explorerIcon)

    End Sub

#End Region


    ''' <summary>
    ''' Layout is suspended while nodes are added and removed so the tree does not redraw for each
    ''' change.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As Node)
        If parentNode Is Nothing Then Exit Sub
        tree_Export.SuspendLayout()
        populateTreeNodes(parentNode)
        tree_Export.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Brings the children of parentNode into line with the rows of its child explorer, matching on
    ''' NodeID. For example, with existing children 1, 2 and 3 and rows 2, 3 and 4, nodes 2 and 3
    ''' are renamed, 4 is added and 1 is removed, so repeated calls do not duplicate nodes.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As Node)
        Dim exp As Data.ExplorerTreeNode
        Dim explorer As Data.Explorer
        Dim table As DataTable
        Dim found As Boolean
        Dim nodeID As Long
        Dim nodes As NodeCollection
        Dim foundNode As Node
        Dim expNode As Data.ExplorerTreeNode

        exp = parentNode.Tag
        ' Leaf nodes, such as paddocks, have no child explorer and therefore get no children.
        If exp Is Nothing Then Exit Sub
        explorer = exp.NodeChildObject
        If explorer Is Nothing Then Exit Sub
        nodes = parentNode.Nodes()

        table = explorer.getListRows(Nothing)
        If table Is Nothing Then
            MsgBox("Unable to display tree node for object " & exp.NodeChildObject.GetType().ToString() & vbCrLf & "Error: " & explorer.LastError)
            Exit Sub
        End If

        For Each row As DataRow In table.Rows

            nodeID = row(explorer.getColumnID)
            foundNode = Nothing

            For Each n As Node In nodes
                expNode = n.Tag
                If expNode.NodeID = nodeID Then
                    foundNode = n
                    Exit For
                End If
            Next

            If foundNode Is Nothing Then
                populateTreeNodeAdd(nodeID, row(explorer.getColumnName()) & "", nodes, exp.NodeChildObject)
            Else
                foundNode.Text = row(explorer.getColumnName()) & ""
                ' A renamed node whose text is "lab tests" is hidden instead of removed.
                If foundNode.Text.ToLower = "lab tests" Then
                    foundNode.Visible = False
                End If
            End If
        Next


        ' The loop runs backwards so RemoveAt does not shift indices that have not been visited
        ' yet.
        For cnt As Int64 = nodes.Count - 1 To 0 Step -1
            expNode = nodes.Item(cnt).Tag
            If expNode IsNot Nothing Then
                nodeID = expNode.NodeID
                found = False
                For Each row As DataRow In table.Rows
                    If nodeID = row(explorer.getColumnID) Then
                        found = True
                        Exit For
                    End If
                Next
                If Not found Then
                    nodes.Item(cnt).Tag = Nothing
                    nodes.RemoveAt(cnt)
                End If
            End If
        Next

    End Sub
    Private Sub populateTreeNodesChild(ByVal nodes As NodeCollection, ByVal explorer As Data.Explorer)

        ' This adds a node for every row without matching existing ones, so the collection should
        ' be empty or just cleared when it is called.
        Dim table As DataTable = explorer.getListRows(Nothing)
        If table Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorer.GetType().ToString() & vbCrLf & "Error: " & explorer.LastError)
            Exit Sub
        End If

        For Each row As DataRow In table.Rows

            populateTreeNodeAdd(row(explorer.getColumnID), row(explorer.getColumnName()), nodes, explorer)

        Next
    End Sub
    ''' <summary>
    ''' Builds one node for a row and decides from the child explorer whether it can be expanded.
    ''' LabTest children are kept only under a LabTestGroup and become leaves, paddock rows become
    ''' leaves, and other rows are skipped when no icon is registered for their child type.
    ''' </summary>
    Private Sub populateTreeNodeAdd(ByVal nodeID As Long, ByVal nodeName As String, ByVal nodes As NodeCollection, ByVal explorer As Data.Explorer)
        Dim explorerChild As Data.Explorer
        Dim exp As Data.ExplorerTreeNode
        Dim explorerTreeNode As Node
        Dim explorerIcon As ns.Merge.ExplorerIcon

        Select Case nodeName
            Case "Lab Test Processing"
                Exit Sub
        End Select

        explorerChild = explorer.getChildNode(nodeID)

        If TypeOf explorerChild Is Data.LabTest Then
            If Not TypeOf explorer Is ns.Data.LabTestGroup Then Exit Sub
            explorerChild = Nothing
        ElseIf explorer.GetType().Name.ToLower() = "paddock" Then
            explorerChild = Nothing
        ElseIf m_explorerIconCollection(explorerChild.GetType.Name()) Is Nothing Then
            Exit Sub
        End If

        exp = New Data.ExplorerTreeNode
        exp.NodeID = nodeID
        exp.NodeObject = explorer
        exp.NodeChildObject = explorerChild

        explorerTreeNode = New Node()

        explorerTreeNode.Text = nodeName
        explorerTreeNode.Tag = exp
        explorerTreeNode.Name = nodeName
        ' Paddocks, lab tests and growing seasons show no expand arrow, because they have no child
        ' explorer to load.
        If explorer.GetType.Name.ToLower = "paddock" Or nodeName.ToLower = "lab tests" Or nodeName.ToLower = "growing seasons" Then
            explorerTreeNode.ExpandVisibility = eNodeExpandVisibility.Hidden
        Else
            explorerTreeNode.ExpandVisibility = eNodeExpandVisibility.Visible
        End If


        ' The icon follows the type of the explorer that produced the row, with the Explorer
        ' type's entry as the fallback.
        explorerIcon = m_explorerIconCollection(explorer.GetType().Name)
        If explorerIcon Is Nothing Then
            explorerIcon = m_explorerIconCollection(GetType(Data.Explorer).Name())
        End If

        explorerTreeNode.ImageIndex = explorerIcon.ImageIndex
        explorerTreeNode.ImageExpandedIndex = explorerIcon.SelectedImageIndex

        nodes.Add(explorerTreeNode)
    End Sub

#Region " Tree Expand "
    ''' <summary>
    ''' Children load just before a node opens, and a wait cursor shows while the rows are fetched.
    ''' </summary>
    Private Sub tree_Export_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Export.BeforeExpand

        Me.Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Me.Cursor = Cursors.Default

    End Sub
#End Region

    Private Sub btnCreateNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
        Dim explorer As Data.Explorer = Nothing
        Dim ID As Long
        Dim res As Windows.Forms.DialogResult
        Dim expParent As Data.Explorer = Nothing

        Dim Farm_Paddock As frmDetailLocationAdd

        ' Any error here, including having no node selected, is swallowed, and the add dialog then
        ' opens with no parent.
        Try
            With tree_Export
                Dim ExpID As Integer = CType(.SelectedNode.Tag, Data.ExplorerTreeNode).NodeID

                ' Tag.nodeobject is late-bound, and the parent is reloaded in Edit mode from the
                ' node's ID.
                If TypeOf (.SelectedNode.Tag.nodeobject) Is Data.Organisation Then

                    Dim org As New Data.Organisation
                    org.loadDetail(Data.EditModes.Edit, ExpID)
                    expParent = org

                ElseIf TypeOf (.SelectedNode.Tag.nodeobject) Is Data.Farm Then

                    Dim farm As New Data.Farm
                    farm.loadDetail(ns.Data.EditModes.Edit, ExpID)
                    expParent = farm

                ElseIf TypeOf (.SelectedNode.Tag.nodeobject) Is Data.Paddock Then

                    Dim pad As New Data.Paddock
                    pad.loadDetail(ns.Data.EditModes.Edit, ExpID)
                    expParent = pad

                End If
            End With

        Catch ex As Exception

        End Try

        Farm_Paddock = New frmDetailLocationAdd(expParent)

        res = Farm_Paddock.ShowDialog()

        If res = Windows.Forms.DialogResult.OK Then
            explorer = Farm_Paddock.SelectedExplorer
            ID = Farm_Paddock.SelectedID()
        End If
        Farm_Paddock.Dispose()
        ' Pending messages are processed so the closed dialog clears from the screen before the
        ' tree reloads.
        Application.DoEvents()

        If (res = Windows.Forms.DialogResult.OK) And (explorer IsNot Nothing) Then
            populateFarmPaddock(explorer, ID)
        End If

    End Sub


    Private Sub populateFarmPaddock(ByVal explorer As Data.Explorer, ByVal ID As Long)
        ' The new entry's ID becomes m_selectedID, so restoreLastSelection selects it rather than
        ' the stored paddock.
        m_selectedID = ID

        populateTreeNodesChild(tree_Export.Nodes, New Data.Organisation)

        m_selectedExplorer = Nothing

        restoreLastSelection()

    End Sub

End Class
