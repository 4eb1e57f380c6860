Imports System.Reflection
Imports System.IO
Imports SoilMate.Data
Imports System.Xml.Serialization

Public Class frmSoilMateMergeExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps a type's Name to the Merge.ExplorerIcon holding its image indexes in imlTreeView.
    ''' populateTreeNodeAdd reads it both to pick a node's image and to decide whether a child type
    ''' may appear in the tree at all, so it must be filled before any node is added.
    ''' </summary>
    Private m_explorerIconCollection As New Hashtable
    ''' <summary>
    ''' The seven ID collections are recreated at the start of each export. populateTreeIDs and its
    ''' lookup helpers fill them from the checked nodes. populateExport then turns their IDs into IN
    ''' (...) filters for the matching tables.
    ''' </summary>
    Private m_IDCollectionOrganisation As Merge.IDCollection
    Private m_IDCollectionFarm As Merge.IDCollection
    Private m_IDCollectionPaddock As Merge.IDCollection
    Private m_IDCollectionSeasonYear As Merge.IDCollection
    Private m_IDCollectionLabTestGroup As Merge.IDCollection
    Private m_IDCollectionLabTestPrelogged As Merge.IDCollection
    Private m_IDCollectionRecommendation As Merge.IDCollection
    ''' <summary>
    ''' Root object of the export, filled property by property through reflection in populateExport
    ''' and then written out whole by XmlSerializer.
    ''' </summary>
    Private m_mergeDocument As MergeDocument
    ''' <summary>
    ''' Cache of Merge.TableAttribute keyed by property (table) name, built lazily by
    ''' getTableAttribute. It is never cleared, so later exports reuse the reflection work done by
    ''' the first one.
    ''' </summary>
    Private m_tableAttributeCollection As New Hashtable
    Private m_dataUtil As New Data.DataUtil

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
    End Sub

#End Region

    ''' <summary>
    ''' Icons must be registered first, because populateTreeNodeAdd drops any node whose child type
    ''' has no icon entry. The root level lists every Organisation row, all unchecked, and deeper
    ''' levels are only loaded when a node is expanded or exported.
    ''' </summary>
    Private Sub frmSoilMateMergeExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populateIcons()
        populateTreeNodesChild(Me.tree_Export.Nodes, New Organisation, False)
    End Sub

    ''' <summary>
    ''' Each image index is the list's Count just before the Add, so entries line up with
    ''' registration order. For an initially empty list the Folder gets 0 (closed) and 1 (open),
    ''' Organisation gets 2, Farm 3, and so on. Folder is the only entry with distinct normal and
    ''' selected images.
    ''' </summary>
    Private Sub populateIcons()

        Dim assem As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly

        Dim explorerIcon As Merge.ExplorerIcon
        Dim TypeName As String
        Dim icon As Icon

        explorerIcon = New Merge.ExplorerIcon
        TypeName = GetType(Data.Folder).Name

        icon = My.Resources.ClosedFolder
        explorerIcon.ImageIndex = imlTreeView.Images.Count
        imlTreeView.Images.Add(icon)
        icon = My.Resources.OpenFolder
        explorerIcon.SelectedImageIndex = imlTreeView.Images.Count
        imlTreeView.Images.Add(icon)
        m_explorerIconCollection.Add(TypeName, explorerIcon)

        ' These types use one embedded .ico each for both the normal and the selected state.
        ' Hashtable.Add throws if the same type name is registered twice.
        populateIcon(GetType(Data.Organisation))
        populateIcon(GetType(Data.Farm))
        populateIcon(GetType(Data.Paddock))
        populateIcon(GetType(Data.Recommendation))
        populateIcon(GetType(Data.LabTestGroup))
    End Sub

    ''' <summary>
    ''' Registers toType under the very same ExplorerIcon object as fromType, so both types show
    ''' identical images. fromType must already be registered, and toType must not be, or
    ''' Hashtable.Add throws.
    ''' </summary>
    Private Sub populateIconAssociate(ByVal fromType As Type, ByVal toType As Type)
        'associate icon
        m_explorerIconCollection.Add(toType.Name, m_explorerIconCollection.Item(fromType.Name))
    End Sub
    ''' <summary>
    ''' Loads the embedded resource "SoilMate.&lt;Name&gt;.ico", where Name defaults to the type's
    ''' own name. The icon is always stored under Type.Name, so passing Name only changes which
    ''' resource file is read, not the lookup key.
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim explorerIcon As New Merge.ExplorerIcon
        Dim assem As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly

        If Name = "" Then
            Name = Type.Name
        End If

        Dim icon As System.Drawing.Icon = New Icon(assem.GetManifestResourceStream("SoilMate." & Name & ".ico"))
        explorerIcon.ImageIndex = imlTreeView.Images.Count
        explorerIcon.SelectedImageIndex = explorerIcon.ImageIndex
        imlTreeView.Images.Add(icon)
        m_explorerIconCollection.Add(Type.Name, explorerIcon)
    End Sub

    ''' <summary>
    ''' Does nothing for a null node. Otherwise it refreshes the node's children with tree layout
    ''' suspended, so the many node adds and removes are laid out once at the end.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)
        If parentNode Is Nothing Then Exit Sub

        With tree_Export
            .SuspendLayout()
            populateTreeNodes(parentNode)
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Synchronises the children of parentNode with the current rows of the node's child explorer.
    ''' New IDs get nodes, existing IDs get their text refreshed, and nodes whose ID is gone are
    ''' removed. Because it merges rather than rebuilds, expanding a node again keeps the check
    ''' state of children that still exist. A node whose tag has no child explorer, such as a lab
    ''' test leaf, is left untouched.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)
        Dim explorerTreeNode As Data.ExplorerTreeNode = parentNode.Tag

        If explorerTreeNode Is Nothing Then Exit Sub

        Dim explorerChild As Data.Explorer = explorerTreeNode.nodeChildObject

        If explorerChild Is Nothing Then Exit Sub

        Dim TreeNode As DevComponents.AdvTree.Node
        Dim nodes As DevComponents.AdvTree.NodeCollection = parentNode.Nodes

        Dim TreeNodeID As Long

        ' A Nothing table means the explorer query failed. Its LastError is shown and the existing
        ' children are left as they were.
        Dim child_tb As DataTable = explorerChild.getListRows(Nothing)

        If child_tb Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorerTreeNode.nodeChildObject.GetType.ToString & vbCrLf & _
            "Error: " & explorerChild.LastError)
            Exit Sub
        End If

        For Each childRow As DataRow In child_tb.Rows
            TreeNodeID = childRow(explorerChild.getColumnID())

            'is this test ?
            Dim foundTreeNode As DevComponents.AdvTree.Node = Nothing
            ' A linear scan over the loaded children by nodeID. The cost grows with rows times
            ' existing nodes, which only matters for very large levels.
            For Each TreeNode In nodes
                Dim explorerTreeNodefound As Data.ExplorerTreeNode = TreeNode.Tag
                If explorerTreeNodefound.nodeID = TreeNodeID Then
                    foundTreeNode = TreeNode
                    Exit For
                End If
            Next

            If foundTreeNode Is Nothing Then
                'add
                populateTreeNodeAdd(TreeNodeID, CType(childRow(explorerChild.getColumnName) & "", String), nodes, explorerTreeNode.NodeChildObject, parentNode.Checked)
            Else
                'change name
                foundTreeNode.Text = CType(childRow(explorerChild.getColumnName) & "", String)
            End If
        Next

        ' Walks backwards so RemoveAt never shifts a node that is still to be visited. With three
        ' nodes, removing index 2 and then index 0 leaves index 1 in place.
        For TreeNodeVal As Long = nodes.Count - 1 To 0 Step -1
            'recover the node
            Dim explorerTreeNodeDS As Data.ExplorerTreeNode = nodes.Item(TreeNodeVal).Tag

            If Not explorerTreeNodeDS Is Nothing Then
                TreeNodeID = explorerTreeNodeDS.nodeID

                Dim currentNode As Boolean = False
                'check if child node still exists
                For Each childRow As DataRow In child_tb.Rows
                    If TreeNodeID = childRow(explorerChild.getColumnID) Then
                        currentNode = True
                        Exit For
                    End If
                Next

                'if the id has gone then remove node from list
                If currentNode = False Then
                    ' The tag is detached before removal, so the removed node no longer refers to
                    ' its explorer objects.
                    nodes.Item(TreeNodeVal).Tag = Nothing
                    nodes.RemoveAt(TreeNodeVal)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds one node per row of the explorer's list with no duplicate check. It is meant for
    ''' filling an empty collection, as on form load.
    ''' </summary>
    Private Sub populateTreeNodesChild(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As Explorer, ByVal [checked] As Boolean)

        Dim table As DataTable = explorer.getListRows(Nothing)

        If table Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorer.GetType.ToString & vbCrLf & _
            "Error: " & explorer.LastError)
            Exit Sub
        End If

        For Each dr As DataRow In table.Rows
            populateTreeNodeAdd(dr.Item(explorer.getColumnID), dr.Item(explorer.getColumnName) & "", nodes, explorer, [checked])
        Next
    End Sub

    ''' <summary>
    ''' Asks the listing explorer for the child explorer of this ID, and stores both in the node's
    ''' tag. The nodeObject (the listing explorer) later tells populateTreeIDs what kind of record
    ''' the node is.
    ''' </summary>
    Private Sub populateTreeNodeAdd(ByVal nodeID As Long, ByVal nodeName As String, ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As Explorer, ByVal [checked] As Boolean)
        Dim explorerchild As Explorer = explorer.getChildNode(nodeID)
        ' Lab tests appear only under a LabTestGroup. There the child explorer is cleared, so the
        ' node becomes a leaf that populateTreeNodes will not try to expand.
        If TypeOf explorerchild Is Data.LabTest Then
            If Not TypeOf explorer Is LabTestGroup Then
                Exit Sub
            End If
            explorerchild = Nothing
        Else
            ' For other child types, a type with no registered icon is treated as not shown, and
            ' the node is skipped entirely.
            If m_explorerIconCollection.Item(explorerchild.GetType.Name) Is Nothing Then
                Exit Sub
            End If
        End If

        Dim tag As New Data.ExplorerTreeNode
        tag.nodeID = nodeID
        tag.nodeObject = explorer
        tag.nodeChildObject = explorerchild

        Dim treenode As New DevComponents.AdvTree.Node
        With treenode
            .Text = nodeName
            .CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
            .CheckBoxVisible = True
            .Checked = [checked]
            ' The expand arrow is always shown, because children are only queried when
            ' BeforeExpand fires.
            .ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
            .Tag = tag
            ' The image comes from the listing explorer's type, meaning the record's own kind. It
            ' falls back to the entry stored under the Explorer type name.
            Dim explorerIcon As Merge.ExplorerIcon = CType(m_explorerIconCollection.Item(explorer.GetType.Name), Merge.ExplorerIcon)
            If explorerIcon Is Nothing Then
                explorerIcon = CType(m_explorerIconCollection.Item(GetType(Data.Explorer).Name), Merge.ExplorerIcon)
            End If

            .ImageIndex = explorerIcon.ImageIndex
            .ImageExpandedIndex = explorerIcon.SelectedImageIndex
        End With
        nodes.Add(treenode)
    End Sub

    ''' <summary>
    ''' Recursively sets every node already loaded below nodes. Children not yet loaded pick up the
    ''' state later, through populateTreeNodes.
    ''' </summary>
    Private Sub checkTreeNodes(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal [checked] As Boolean)
        If nodes Is Nothing Then Exit Sub

        For Each treeNode As DevComponents.AdvTree.Node In nodes
            treeNode.Checked = [checked]
            checkTreeNodes(treeNode.Nodes, [checked])
        Next
    End Sub

    ''' <summary>
    ''' Children are loaded or refreshed on every expand, not just the first one. The wait cursor
    ''' covers the database query.
    ''' </summary>
    Private Sub tree_Export_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Export.BeforeExpand
        Me.Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' blnLocked is Static, so it keeps its value across calls. It stops any AfterCheck raised
    ''' while this handler changes other nodes' Checked state from cascading again. The lock is
    ''' cleared only at the end of the handler.
    ''' </summary>
    Private Sub tree_Export_AfterCheck(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles tree_Export.AfterCheck
        Static blnLocked As Boolean = False
        If blnLocked Then
            Exit Sub
        End If

        blnLocked = True
        Me.Cursor = Cursors.WaitCursor

        ' e.Cell.Parent is the node whose check box changed. All of its loaded descendants follow
        ' its new state.
        checkTreeNodes(e.Cell.Parent.Nodes, e.Cell.Parent.Checked)

        ' Checking a node also checks every ancestor up to the root. populateTreeIDs only descends
        ' through checked nodes, so a checked child under an unchecked parent would never be
        ' exported. Unchecking does not touch ancestors.
        If e.Cell.Parent.Checked Then
            Dim treenode As DevComponents.AdvTree.Node = e.Cell.Parent.Parent
            Do While treenode IsNot Nothing
                treenode.Checked = True
                treenode = treenode.Parent
            Loop
        End If

        Me.Cursor = Cursors.Default
        blnLocked = False
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Me.Cursor = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        ' Only nodes already loaded are set. A checked root still exports its unloaded subtree,
        ' because populateTreeIDs loads children that inherit the check.
        checkTreeNodes(tree_Export.Nodes, True)
        tree_Export.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
        Me.Cursor = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        checkTreeNodes(tree_Export.Nodes, False)
        tree_Export.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Me.Cursor = Cursors.WaitCursor
        doMergeExport()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the export in order. It resets the ID collections, gathers IDs from the checked tree,
    ''' stops when no organisation is selected, builds m_mergeDocument by reflection, then asks for
    ''' a file and serialises the document. The order matters, because populateExport's filters read
    ''' the collections filled by populateTreeIDs.
    ''' </summary>
    Private Sub doMergeExport()
        m_IDCollectionOrganisation = New Merge.IDCollection
        m_IDCollectionFarm = New Merge.IDCollection
        m_IDCollectionPaddock = New Merge.IDCollection
        m_IDCollectionLabTestGroup = New Merge.IDCollection
        m_IDCollectionLabTestPrelogged = New Merge.IDCollection
        m_IDCollectionRecommendation = New Merge.IDCollection
        m_IDCollectionSeasonYear = New Merge.IDCollection

        ' Setting Maximum to 0 empties the bar. populateTreeIDs then adds one to Maximum per
        ' checked Organisation, LabTestGroup and Recommendation node, and populateExport steps
        ' once per exported row of those three tables.
        With Me.progress_bar
            .Step = 1
            .Maximum = 0
            .PerformStep()
            Application.DoEvents()
        End With

        populateTreeIDs(Me.tree_Export.Nodes)

        ' Roots are organisations, and checking any node checks its ancestors. So an empty
        ' organisation list means nothing at all was checked.
        If m_IDCollectionOrganisation.Count = 0 Then
            MsgBox("No items selected to export", MsgBoxStyle.Information)
            Exit Sub
        End If
        m_mergeDocument = New MergeDocument
        m_mergeDocument.Version = CStr(3)
        m_mergeDocument.DateCreated = Now

        Dim parentObject As MergeDocument = m_mergeDocument
        Dim propertyInfoParent As System.Reflection.PropertyInfo

        ' Only the document's properties whose type name starts with "MergeDocument" are treated
        ' as tables and filled. Top-level tables get no parent column and a parent ID of 0, so
        ' only the cases in populateExport that ignore the parent filter give useful results here.
        For Each propertyInfoParent In m_mergeDocument.GetType.GetProperties
            If Not isAttribute(propertyInfoParent.PropertyType) Then
                populateExport(parentObject, propertyInfoParent, "", 0)
            End If
        Next

        ' Displays a SaveFileDialog so the user can save the file
        ' as a .XML file.
        Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog()
        With saveFileDialog1
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "SoilMate Export Format|*.xml"
            .FilterIndex = 1
            ' The last used folder is kept with GetSetting/SaveSetting under ApplicationTitle. The
            ' user's Documents folder is used when nothing is stored yet.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "MergeImportExportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Export file selection"

            ' Show the dialogbox
            Dim answer As DialogResult = .ShowDialog(Me)

            ' If the user clicks OK then save to the filename
            Dim filename As String = .FileName
            ' The chosen file name and result are read before Dispose, so the dialog can be
            ' released right after it closes.
            .Dispose()

            If answer = Windows.Forms.DialogResult.OK Then
                SaveSetting(ApplicationTitle, "System", "MergeImportExportPath", System.IO.Path.GetDirectoryName(filename))

                Dim xmlFileStream As FileStream = Nothing
                Try
                    ' Serialize the object file to disk
                    xmlFileStream = New FileStream(filename, FileMode.Create)
                    Dim x As New XmlSerializer(m_mergeDocument.GetType)

                    x.Serialize(xmlFileStream, m_mergeDocument)

                    ' DialogResult OK closes the form when it is shown as a dialog. DialogResult
                    ' None keeps it open after an error or cancel. The Finally block closes the
                    ' stream on both paths, including the Exit Sub.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Catch ex As Exception
                    MsgBox("Error saving SoilMate export to file " & filename & vbCrLf & _
                    "Error: " & ex.Message)
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                Finally
                    ' Close the file
                    If (xmlFileStream IsNot Nothing) Then
                        xmlFileStream.Close()
                    End If
                End Try
            Else
                Me.DialogResult = Windows.Forms.DialogResult.None
            End If
        End With
    End Sub

    ''' <summary>
    ''' Walks only checked nodes and sorts each node's ID by the type of its listing explorer. Farm,
    ''' Paddock and SeasonYear IDs are simply added. LabTestGroup and Recommendation also pull in
    ''' related IDs through database views, so records they depend on are exported even when their
    ''' tree nodes were not checked.
    ''' </summary>
    Private Sub populateTreeIDs(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection)
        For Each treenode As DevComponents.AdvTree.Node In NodeCollection
            If treenode.Checked Then
                Dim explorerTreeNode As Data.ExplorerTreeNode = treenode.Tag
                If TypeOf explorerTreeNode.NodeObject Is Organisation Then
                    m_IDCollectionOrganisation.Add(explorerTreeNode.nodeID)
                    progress_bar.Maximum += 1
                ElseIf TypeOf explorerTreeNode.NodeObject Is Farm Then
                    m_IDCollectionFarm.Add(explorerTreeNode.nodeID)
                ElseIf TypeOf explorerTreeNode.NodeObject Is Paddock Then
                    m_IDCollectionPaddock.Add(explorerTreeNode.nodeID)
                ElseIf TypeOf explorerTreeNode.NodeObject Is LabTestGroup Then
                    m_IDCollectionLabTestGroup.Add(explorerTreeNode.nodeID)
                    populateTreeIDsLabTestGroup(explorerTreeNode.nodeID)
                    progress_bar.Maximum += 1
                ElseIf TypeOf explorerTreeNode.NodeObject Is Data.Recommendation Then
                    m_IDCollectionRecommendation.Add(explorerTreeNode.nodeID)
                    populateTreeIDsRecommendation(explorerTreeNode.nodeID)
                    progress_bar.Maximum += 1
                ElseIf TypeOf explorerTreeNode.NodeObject Is SeasonYear Then
                    m_IDCollectionSeasonYear.Add(explorerTreeNode.nodeID)
                End If
                Application.DoEvents()
                ' Loads the children of a checked node before recursing. This reaches records
                ' never expanded in the UI, and new children inherit the checked state.
                populateTreeNode(treenode)
                populateTreeIDs(treenode.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds every paddock the group's view links to, and runs each linked prelogged test through
    ''' populateTreeIDsLabTestPrelogged so its own group and paddock links are collected too.
    ''' </summary>
    Private Sub populateTreeIDsLabTestGroup(ByVal LabTestGroupID As Long)
        Dim table As DataTable
        table = m_dataUtil.getData("SELECT PaddockID FROM vw_LabTestGroup_Merge_Paddock WHERE LabTestGroupID = " & LabTestGroupID)
        For Each dr As DataRow In table.Rows
            m_IDCollectionPaddock.Add(dr.Item("PaddockID"))
        Next

        table = m_dataUtil.getData("SELECT LabTestPreloggedID FROM vw_LabTestGroup_Merge_Prelogged WHERE LabTestGroupID = " & LabTestGroupID)
        For Each dr As DataRow In table.Rows
            populateTreeIDsLabTestPrelogged(dr.Item("LabTestPreloggedID"))
        Next
    End Sub

    ''' <summary>
    ''' A recommendation brings in its base recommendation (one level only), its paddocks, the lab
    ''' test groups with their paddocks, and its prelogged tests. LabTestGroup IDs found here are
    ''' only added; their own paddocks and prelogged tests are not looked up the way a checked
    ''' LabTestGroup node's are.
    ''' </summary>
    Private Sub populateTreeIDsRecommendation(ByVal RecommendationID As Long)
        Dim table As DataTable

        table = m_dataUtil.getData("SELECT BaseRecommendationID FROM Recommendation WHERE BaseRecommendationID IS NOT NULL AND RecommendationID = " & RecommendationID)
        For Each dr As DataRow In table.Rows
            m_IDCollectionRecommendation.Add(dr.Item("BaseRecommendationID"))
        Next

        table = m_dataUtil.getData("SELECT PaddockID FROM vw_Recommendation_Merge_Paddock WHERE RecommendationID = " & RecommendationID)
        For Each dr As DataRow In table.Rows
            m_IDCollectionPaddock.Add(dr.Item("PaddockID"))
        Next

        table = m_dataUtil.getData("SELECT PaddockID,LabTestGroupID FROM vw_Recommendation_Merge_LabTestGroupPaddock WHERE RecommendationID = " & RecommendationID)
        For Each dr As DataRow In table.Rows
            m_IDCollectionPaddock.Add(dr.Item("PaddockID"))
            m_IDCollectionLabTestGroup.Add(dr.Item("LabTestGroupID"))
        Next

        table = m_dataUtil.getData("SELECT LabTestPreloggedID FROM vw_Recommendation_Merge_Prelogged WHERE RecommendationID = " & RecommendationID)
        For Each dr As DataRow In table.Rows
            populateTreeIDsLabTestPrelogged(dr.Item("LabTestPreloggedID"))
        Next
    End Sub

    ''' <summary>
    ''' Adds the ID first. When IDCollection.Add returns True, the method stops before any lookup.
    ''' Otherwise it collects the paddock and, where present, the lab test group of this test and of
    ''' its direct children. Children's IDs are added straight to the collection, so grandchildren
    ''' are not looked up.
    ''' </summary>
    Private Sub populateTreeIDsLabTestPrelogged(ByVal LabTestPreloggedID As Long)
        ' add prelogged
        If m_IDCollectionLabTestPrelogged.Add(LabTestPreloggedID) Then
            Exit Sub
        End If

        Dim table As DataTable

        'populate LabTestGroup and Paddock
        table = m_dataUtil.getData("SELECT LabTestGroupID, PaddockID FROM vw_LabTestPrelogged_Merge_LabTestGroupPaddock WHERE LabTestPreloggedID = " & LabTestPreloggedID)
        For Each dr As DataRow In table.Rows
            m_IDCollectionPaddock.Add(dr.Item("PaddockID"))
            ' A test may belong to no group; then only its paddock is added.
            If Not DataUtil.isBlank(dr.Item("LabTestGroupID")) Then
                m_IDCollectionLabTestGroup.Add(dr.Item("LabTestGroupID"))
            End If
        Next

        ' populate children prelogged
        table = m_dataUtil.getData("SELECT LabTestPreloggedID,LabTestGroupID, PaddockID FROM vw_LabTestPrelogged_Merge_LabTestGroupPaddock WHERE ParentLabTestPreloggedID = " & LabTestPreloggedID)
        For Each dr As DataRow In table.Rows
            m_IDCollectionLabTestPrelogged.Add(dr.Item("LabTestPreloggedID"))
            m_IDCollectionPaddock.Add(dr.Item("PaddockID"))
            If Not DataUtil.isBlank(dr.Item("LabTestGroupID")) Then
                m_IDCollectionLabTestGroup.Add(dr.Item("LabTestGroupID"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills one property of ParentObject from the table named after the property. It creates an
    ''' item per row, copies same-named columns into the item's plain properties, then recurses into
    ''' the item's nested MergeDocument* properties. On that recursion this table's ID column name
    ''' and the row's ID become the child's parent filter. For example, under organisation 12 the
    ''' Farm query reads "OrganisationID = 12 AND FarmID IN (...)".
    ''' </summary>
    Private Sub populateExport(ByVal ParentObject As Object, ByVal PropertyInfoNode As Reflection.PropertyInfo, ByVal ParentColumn As String, ByVal ParentColumnID As Long)
        Dim Table As String = PropertyInfoNode.Name
        Dim tableAttribute As Merge.TableAttribute = getTableAttribute(Table, PropertyInfoNode)
        Dim data As DataTable
        Dim itemArray As Array = Nothing
        Dim itemID As Long = 0

        ' Organisation, Farm and Paddock are filtered by the selected IDs, and Farm and Paddock
        ' also by their parent. LabTestGroup, LabTestPrelogged and Recommendation use only the
        ' selected IDs and ignore the parent. The four lookup tables are exported whole. Any other
        ' table gets the rows whose parent column equals the parent's ID.
        Select Case Table
            Case "Organisation"
                data = m_dataUtil.getData(Table, "*", "OrganisationID IN (" & m_IDCollectionOrganisation.getIDs() & ")", "OrganisationName", SortSequences.Ascending, False)
            Case "Farm"
                ' An empty collection ends here, so no "IN ()" clause is ever built. Organisation
                ' needs no such check, because doMergeExport has already stopped when it was
                ' empty.
                If m_IDCollectionFarm.Count = 0 Then
                    Exit Sub
                End If
                data = m_dataUtil.getData(Table, "*", ParentColumn & " = " & ParentColumnID & " AND FarmID IN (" & m_IDCollectionFarm.getIDs() & ")", "FarmName", SortSequences.Ascending, False)
            Case "Paddock"
                If m_IDCollectionPaddock.Count = 0 Then
                    Exit Sub
                End If
                data = m_dataUtil.getData(Table, "*", ParentColumn & " = " & ParentColumnID & " AND PaddockID IN (" & m_IDCollectionPaddock.getIDs() & ")", "PaddockName", SortSequences.Ascending, False)
            Case "LabTestGroup"
                If m_IDCollectionLabTestGroup.Count = 0 Then
                    Exit Sub
                End If
                data = m_dataUtil.getData(Table, "*", "LabTestGroupID IN (" & m_IDCollectionLabTestGroup.getIDs() & ")", tableAttribute.columnID, SortSequences.Ascending, False)
            Case "LabTestPrelogged"
                If m_IDCollectionLabTestPrelogged.Count = 0 Then
                    Exit Sub
                End If
                data = m_dataUtil.getData(Table, "*", "LabTestPreloggedID IN (" & m_IDCollectionLabTestPrelogged.getIDs() & ")", "BarCode", SortSequences.Ascending, False)
            Case "Recommendation"
                If m_IDCollectionRecommendation.Count = 0 Then
                    Exit Sub
                End If
                data = m_dataUtil.getData(Table, "*", "RecommendationID IN (" & m_IDCollectionRecommendation.getIDs() & ")", "RecommendationName", SortSequences.Ascending, False)
            Case "RecommendationGroup"
                data = m_dataUtil.getData(Table, "*", "", tableAttribute.columnID, SortSequences.Ascending, False)
            Case "Adviser"
                data = m_dataUtil.getData(Table, "*", "", tableAttribute.columnID, SortSequences.Ascending, False)
            Case "Contact"
                data = m_dataUtil.getData(Table, "*", "", tableAttribute.columnID, SortSequences.Ascending, False)
            Case "EvaluationModelParameter"
                data = m_dataUtil.getData(Table, "*", "", tableAttribute.columnID, SortSequences.Ascending, False)
            Case Else
                data = m_dataUtil.getData(Table, ParentColumn, ParentColumnID, tableAttribute.columnID, SortSequences.Ascending)
        End Select

        If data Is Nothing Then
            MsgBox("Error reading table " & Table & " to populate", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If data.Rows.Count = 0 Then
            Exit Sub
        End If

        ' For an array property, the array is sized to the row count and attached to the parent
        ' before it is filled. For a single-object property, each row's item replaces the last,
        ' and the loop stops after the first row.
        If PropertyInfoNode.PropertyType.IsArray Then
            itemArray = Array.CreateInstance(tableAttribute.itemType, data.Rows.Count)
            PropertyInfoNode.SetValue(ParentObject, itemArray, Nothing)
        End If

        Dim itemCount As Integer = 0
        Dim item As Object

        Dim row As DataRow
        For Each row In data.Rows
            item = Activator.CreateInstance(tableAttribute.itemType)
            If itemArray Is Nothing Then
                PropertyInfoNode.SetValue(ParentObject, item, Nothing)
            Else
                itemArray.SetValue(item, itemCount)
                itemCount += 1
            End If

            If Table = "Organisation" Or Table = "Recommendation" Or Table = "LabTestGroup" Then
                progress_bar.PerformStep()
                Application.DoEvents()
            End If

            Dim PropertyNodeAttribute As System.Reflection.PropertyInfo
            Dim PropertyNodeAttributeValue As Object
            Dim nodeAttributeColumnFound As Boolean
            Dim PropertyNodeAttributeValueExists As Boolean
            Dim PropertyNodeAttributeSpecified As PropertyInfo
            For Each PropertyNodeAttribute In tableAttribute.attributeCollection
                PropertyNodeAttributeValue = Nothing
                nodeAttributeColumnFound = True
                PropertyNodeAttributeValueExists = True
                PropertyNodeAttributeSpecified = Nothing

                ' Non-string properties may have a companion "<Name>Specified" property.
                ' XmlSerializer writes the value only when that flag is True.
                If PropertyNodeAttribute.PropertyType IsNot GetType(String) Then
                    PropertyNodeAttributeSpecified = tableAttribute.itemType.GetProperty(PropertyNodeAttribute.Name & "Specified")
                End If

                'populate attribute of the object
                Try
                    ' A missing column makes DataRow.Item throw. The property is then set to
                    ' Nothing and the user is told which column is absent.
                    PropertyNodeAttributeValue = row.Item(PropertyNodeAttribute.Name)
                Catch ex As Exception
                    nodeAttributeColumnFound = False
                    PropertyNodeAttributeValue = Nothing
                    MsgBox("Value for " & PropertyNodeAttribute.Name & " for table " & Table & " is not a valid column")
                End Try

                ' The value of the ID column becomes itemID, the parent ID passed to child tables.
                ' A null ID only shows a message, and itemID keeps its earlier value (0 before the
                ' first row).
                Select Case PropertyNodeAttribute.Name
                    Case tableAttribute.columnID
                        If PropertyNodeAttributeValue & "" = "" Then
                            MsgBox("ID Column is null " & tableAttribute.columnID)
                        Else
                            itemID = PropertyNodeAttributeValue
                        End If
                End Select

                'handle db null values: use nothing instead
                If TypeOf (PropertyNodeAttributeValue) Is DBNull Then
                    PropertyNodeAttributeValue = Nothing
                    If PropertyNodeAttributeSpecified IsNot Nothing Then
                        PropertyNodeAttributeValueExists = False
                    End If

                End If

                'check if specified value exists in table
                If PropertyNodeAttributeValueExists = False Then
                    If PropertyNodeAttributeSpecified Is Nothing Then
                        MsgBox("Specified value for " & PropertyNodeAttribute.Name & " for table " & Table & " is missing")
                    End If
                End If

                ' NUL characters are not allowed in XML 1.0 text, so they are stripped from stored
                ' RTF strings before serialisation.
                If Not PropertyNodeAttributeValue Is Nothing AndAlso PropertyNodeAttributeValue.GetType Is GetType(String) Then
                    'substitute rtf string values
                    If PropertyNodeAttributeValue.StartsWith("{\rtf1\") Then
                        PropertyNodeAttributeValue = Replace(PropertyNodeAttributeValue, Chr(0), "")
                    End If
                End If

                ' PropertyInfo.SetValue does no type conversion, so a Guid column is turned into
                ' its string form before assignment.
                If Not PropertyNodeAttributeValue Is Nothing AndAlso PropertyNodeAttributeValue.GetType Is GetType(System.Guid) Then
                    'conver guid to string
                    PropertyNodeAttributeValue = PropertyNodeAttributeValue.ToString
                End If

                If Not PropertyNodeAttributeSpecified Is Nothing Then
                    PropertyNodeAttributeSpecified.SetValue(item, PropertyNodeAttributeValueExists, Nothing)
                End If
                ' Setting Nothing on a value-type property stores its default, for example 0 for
                ' an Integer. The Specified flag set just above decides whether that default
                ' appears in the XML.
                PropertyNodeAttribute.SetValue(item, PropertyNodeAttributeValue, Nothing)
            Next

            Dim propertyInfoChild As System.Reflection.PropertyInfo
            ' Recursion into child tables happens per row, after itemID is known, so each child
            ' query is scoped to this row's ID.
            For Each propertyInfoChild In tableAttribute.itemType.GetProperties
                If Not isAttribute(propertyInfoChild.PropertyType) Then
                    If tableAttribute.columnID Is Nothing Then
                        MsgBox("ID Field for table " & Table & " is missing")
                    Else
                        populateExport(item, propertyInfoChild, tableAttribute.columnID, itemID)
                    End If
                End If
            Next

            If itemArray Is Nothing Then Exit For
        Next


    End Sub


    ''' <summary>
    ''' Builds and caches the reflection metadata for a table. It finds the item type (for an array,
    ''' the element type, by dropping the trailing "[]" from the name), lists the plain properties
    ''' to copy from columns, and picks the ID column. Type.GetType with a bare full name only finds
    ''' types in this assembly or the core library.
    ''' </summary>
    Private Function getTableAttribute(ByVal Table As String, ByVal PropertyInfoNode As System.Reflection.PropertyInfo) As Merge.TableAttribute
        Dim itemType As Type
        Dim dataColumnID As String = Nothing
        Dim attributeCollection As New ArrayList

        Dim tableAttribute As Merge.TableAttribute = m_tableAttributeCollection.Item(Table)
        If tableAttribute Is Nothing Then
            If PropertyInfoNode.PropertyType.IsArray Then
                itemType = Type.GetType(PropertyInfoNode.PropertyType.FullName.Substring(0, PropertyInfoNode.PropertyType.FullName.Length - 2))
            Else
                itemType = Type.GetType(PropertyInfoNode.PropertyType.FullName)
            End If

            Dim propertyInfoChildName As String = ""
            Dim blnChildFound As Boolean = False

            Dim propertyInfoChild As System.Reflection.PropertyInfo
            For Each propertyInfoChild In itemType.GetProperties
                If isAttribute(propertyInfoChild.PropertyType) Then
                    ' A property that comes right after its base property and is named
                    ' "<previous>Specified" is left out of the list, because populateExport sets
                    ' it itself. For properties PaddockID, Area, AreaSpecified and Name, the list
                    ' becomes PaddockID, Area, Name.
                    If propertyInfoChildName <> propertyInfoChild.Name Then
                        attributeCollection.Add(propertyInfoChild)
                        propertyInfoChildName = propertyInfoChild.Name & "Specified"
                    Else
                        propertyInfoChildName = ""
                    End If

                    ' The ID column is the first Integer property, in GetProperties order, whose
                    ' name ends in "ID".
                    If propertyInfoChild.PropertyType Is GetType(Integer) Then
                        If dataColumnID Is Nothing Then
                            If propertyInfoChild.Name.EndsWith("ID") Then
                                dataColumnID = propertyInfoChild.Name
                            End If
                        End If
                    End If
                Else
                    blnChildFound = True
                End If
            Next

            ' Leaf types with no nested tables get no ID column, since no child query needs a
            ' parent ID from them.
            If blnChildFound = False Then
                dataColumnID = Nothing
            End If

            tableAttribute = New Merge.TableAttribute

            tableAttribute.itemType = itemType
            tableAttribute.attributeCollection = attributeCollection
            tableAttribute.columnID = dataColumnID
            m_tableAttributeCollection.Add(Table, tableAttribute)
        End If

        Return tableAttribute
    End Function

    ''' <summary>
    ''' Any type whose name does not start with "MergeDocument" counts as a plain value copied from
    ''' a column. Types that do start with it, arrays included since an array's Name is its element
    ''' name plus "[]", are treated as nested tables.
    ''' </summary>
    Private Function isAttribute(ByVal Type As Type) As Boolean
        If Type.Name.StartsWith("MergeDocument") Then
            Return False
        End If
        Return True
    End Function
End Class
