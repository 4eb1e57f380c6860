' Lets the user pick organisations, farms, paddocks, lab test groups and recommendations from an
' incoming MergeDocument, then matches each picked record and the records it depends on against
' the local database. On load, reflection flattens every array in the document into per-table
' TableValueCollections keyed by property name. Each entry holds its import ID, its parent's
' import ID, a display name and the source object. The tree is built lazily from those collections
' and from Explorer objects. Checked nodes are walked to fill the MergeImport selection
' collections, and MatchImport then records a local match on each entry before the finish dialog
' receives the MergeImport.
Imports SoilMate.Merge
Imports SoilMate.Data

Public Class frmSoilMateMergeImport
    ''' <summary>
    ''' Maps a type's Name to the ExplorerIcon that holds its image list indexes. Hashtable.Add
    ''' throws on a duplicate key, so populateIcons can run only once per form. A lookup of an
    ''' absent key returns Nothing, and populateTreeNodeAdd uses that to drop nodes whose child type
    ''' has no icon.
    ''' </summary>
    Private m_explorerIconCollection As New Hashtable
    ''' <summary>
    ''' State shared by the whole form: the document, the TableTableValueCollection and
    ''' TableTableAttributeCollection filled at load, and the selection collections
    ''' (TableValueCollectionOrganisation, ...Paddock, ...Contact and so on). populateTreeIDs and
    ''' MatchImport fill the selection collections, and the finish dialog receives them.
    ''' </summary>
    Private m_mergeImport As New MergeImport
    ''' <summary>
    ''' Runs the lookups against the local database. It is called either with a WHERE text built
    ''' through DataUtil.formatSQLString or with a column name and a value. MatchImport treats the
    ''' returned DataTable's row count as the match outcome.
    ''' </summary>
    Private m_dataUtil As New DataUtil
    ''' <summary>
    ''' The document is stored before Load fires, which is required because
    ''' frmSoilMateMergeImport_Load reflects over m_mergeImport.MergeDocument to build every table
    ''' collection.
    ''' </summary>
    Public Sub New(ByVal MergeDocument As MergeDocument)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Icon = My.Resources.SoilMate

        m_mergeImport.MergeDocument = MergeDocument
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Order matters here. Icons come first because populateTreeNodeAdd skips any node whose child
    ''' type has no icon entry. The table collections must exist before populateTreeNodesChild reads
    ''' the Organisation collection. The root call passes a fresh Organisation explorer and an
    ''' unchecked state, and because tree_Export.Nodes has no parent node, every Organisation entry
    ''' becomes a root node.
    ''' </summary>
    Private Sub frmSoilMateMergeImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        populateIcons()

        ' get tables into table collection
        Dim PropertyInfoSet() As System.Reflection.PropertyInfo
        ' GetProperties returns the document's public properties, so each public array of records
        ' on the document becomes a top-level table named after its property.
        PropertyInfoSet = m_mergeImport.MergeDocument.GetType.GetProperties()

        For Each PropertyInfoNode As System.Reflection.PropertyInfo In PropertyInfoSet
            ' Only properties whose type name starts with MergeDocument are walked. Array types
            ' count too, since an array type's Name is the element name plus "[]". Scalar document
            ' properties are skipped.
            If Not isAttribute(PropertyInfoNode.PropertyType) Then
                populateTableValues(m_mergeImport.MergeDocument, PropertyInfoNode, "", 0)
            End If
        Next

        populateTreeNodesChild(tree_Export.Nodes, New Organisation, False)

    End Sub
    ''' <summary>
    ''' Each ImageIndex is read from Images.Count just before the matching Add, so it names the icon
    ''' about to be appended. On an empty list the closed folder lands at 0, the open folder at 1,
    ''' Organisation at 2 and Farm at 3. Folder is the only entry whose collapsed and expanded
    ''' images differ.
    ''' </summary>
    Private Sub populateIcons()
        Dim Assem As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        ' This local Icon shadows the form's own Icon property for the rest of the method;
        ' populateIcon does the same.
        Dim Icon As System.Drawing.Icon

        'add folder
        Dim ExplorerIcon As New Merge.ExplorerIcon
        Icon = My.Resources.ClosedFolder
        ExplorerIcon.ImageIndex = imlTreeView.Images.Count
        imlTreeView.Images.Add(Icon)

        Icon = My.Resources.OpenFolder
        ExplorerIcon.SelectedImageIndex = imlTreeView.Images.Count
        imlTreeView.Images.Add(Icon)

        m_explorerIconCollection.Add(GetType(Folder).Name, ExplorerIcon)

        populateIcon(GetType(Organisation))
        populateIcon(GetType(Farm))
        populateIcon(GetType(Paddock))
        populateIcon(GetType(Data.Recommendation))
        populateIcon(GetType(LabTestGroup))
        ' LabTest has no resource of its own and reuses LabTestGroup's ExplorerIcon. This call
        ' must therefore follow the LabTestGroup populateIcon call; otherwise Item returns Nothing
        ' and Nothing is stored under LabTest.
        populateIconAssociate(GetType(LabTestGroup), GetType(Data.LabTest))
    End Sub
    ''' <summary>
    ''' Registers ToType under the same ExplorerIcon instance as fromType, so both keys share one
    ''' pair of image indexes.
    ''' </summary>
    Private Sub populateIconAssociate(ByVal fromType As Type, ByVal ToType As Type)

        m_explorerIconCollection.Add(ToType.Name, m_explorerIconCollection.Item(fromType.Name))

    End Sub
    ''' <summary>
    ''' Loads an icon from the assembly's embedded resources under the name "SoilMate." &amp; name
    ''' &amp; ".ico", where name defaults to the type's Name; for Farm that is SoilMate.Farm.ico.
    ''' The optional Name only changes which resource is read, while the map key stays Type.Name.
    ''' The collapsed and expanded images share one index.
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        ' read ico file and add to imageList
        Dim Icon As System.Drawing.Icon
        Dim ExplorerIcon As New Merge.ExplorerIcon

        Dim Assem As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Dim SearchName As String = Name
        If SearchName = "" Then SearchName = Type.Name
        Icon = New System.Drawing.Icon(Assem.GetManifestResourceStream("SoilMate." & SearchName & ".ico"))

        ExplorerIcon.ImageIndex = imlTreeView.Images.Count
        ExplorerIcon.SelectedImageIndex = ExplorerIcon.ImageIndex

        imlTreeView.Images.Add(Icon)

        m_explorerIconCollection.Add(Type.Name, ExplorerIcon)

    End Sub
    ''' <summary>
    ''' Refreshes a node's children before the node expands, and before populateTreeIDs descends
    ''' into it. A lone placeholder child is cleared first. This is needed because the match loops
    ''' in populateTreeNodes read every child's Tag as an ExplorerTreeNode and use its NodeID, so
    ''' they must see only real nodes.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)
        If parentNode Is Nothing Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        tree_Export.SuspendLayout()


        If Not isTreeNodePopulated(parentNode.Nodes) Then
            parentNode.Nodes.Clear()
        End If

        populateTreeNodes(parentNode)

        tree_Export.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reconciles parentNode's children with their source instead of rebuilding them. New IDs are
    ''' appended, existing IDs are renamed in place, and IDs no longer present are removed. The
    ''' source depends on the node's NodeChildObject. A Folder lists rows from getListRows, read
    ''' through its getColumnID and getColumnName columns. Any other Explorer lists the import
    ''' TableValues in the collection named after its type, filtered by matchID. New children take
    ''' parentNode.Checked, which is how nodes added later inherit a check made before they existed.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)
        Dim explorerTreeNode As ExplorerTreeNode = parentNode.Tag
        If explorerTreeNode Is Nothing Then Exit Sub

        ' NodeChildObject is Nothing for LabTest nodes because populateTreeNodeAdd clears it, so
        ' expanding one adds nothing.
        Dim Explorer As Explorer = explorerTreeNode.NodeChildObject
        If Explorer Is Nothing Then Exit Sub


        Dim nodes As DevComponents.AdvTree.NodeCollection
        nodes = parentNode.Nodes

        Dim node As DevComponents.AdvTree.Node
        Dim nodeID As Long
        Dim nodeFound As Boolean

        Dim dtblExplorer As DataTable = Nothing
        Dim tableValueCollection As TableValueCollection = Nothing

        If TypeOf Explorer Is Folder Then

            dtblExplorer = Explorer.getListRows(Nothing)
            If dtblExplorer Is Nothing Then
                MsgBox("Unable to display tree node for object " & explorerTreeNode.NodeChildObject.GetType.ToString & vbCrLf & "Error: " & Explorer.LastError)
                Exit Sub
            End If
            ' add any new explorer nodes that have been inserted since last polpulated

            For Each dtrExplorer As DataRow In dtblExplorer.Rows


                ' Children are matched by NodeID only, with a linear scan for each row. When a
                ' row's ID already has a node, only the text changes, so that node keeps its check
                ' state and any children it has already loaded.
                nodeID = dtrExplorer.Item(Explorer.getColumnID)

                ' check if node already exists
                Dim nodeMatch As DevComponents.AdvTree.Node
                nodeMatch = Nothing

                For Each node In nodes
                    Dim explorerTreeNodeMatch As ExplorerTreeNode = node.Tag
                    If explorerTreeNodeMatch.NodeID = nodeID Then
                        nodeMatch = node
                        Exit For
                    End If
                Next

                If nodeMatch Is Nothing Then
                    populateTreeNodeAdd(nodeID, dtrExplorer.Item(Explorer.getColumnName) & "", nodes, explorerTreeNode.NodeChildObject, parentNode.Checked)
                Else
                    nodeMatch.Text = dtrExplorer.Item(Explorer.getColumnName) & ""
                End If

            Next
        Else
            ' The collection is chosen by the explorer's runtime type name. For example, a Farm
            ' explorer reads TableTableValueCollection("Farm"), which holds the entries of every
            ' document property named Farm, at any depth.
            tableValueCollection = m_mergeImport.TableTableValueCollection(Explorer.GetType.Name)
            If tableValueCollection Is Nothing Then
                MsgBox("Unable to display tree node for object " & Explorer.GetType.ToString & vbCrLf & "Error: " & Explorer.LastError)
                Exit Sub
            End If
            ' add any new explorer nodes that have been inserted since last polpulated

            Dim TableValue As TableValue
            For Each TableValue In tableValueCollection

                ' matchID keeps only the entries that belong under this explorer. For a Farm
                ' explorer, that means entries whose ParentID equals the explorer's KeyID.
                If matchID(Explorer, TableValue) Then
                    nodeID = TableValue.TableID

                    ' check if node already exists
                    Dim NodeMatch As DevComponents.AdvTree.Node
                    NodeMatch = Nothing

                    For Each node In nodes
                        Dim HCExplorerTreeNodeMatch As ExplorerTreeNode = node.Tag
                        If HCExplorerTreeNodeMatch.NodeID = nodeID Then
                            NodeMatch = node
                            Exit For
                        End If
                    Next

                    If NodeMatch Is Nothing Then
                        populateTreeNodeAdd(nodeID, TableValue.TableName, nodes, explorerTreeNode.NodeChildObject, parentNode.Checked)
                    Else
                        NodeMatch.Text = TableValue.TableName
                    End If
                End If
            Next

        End If

        ' remove deleted child nodes

        Dim nodeCount As Long = nodes.Count - 1
        Dim explorerTreeNodeNode As ExplorerTreeNode

        ' Walks the children from the last index down, so RemoveAt never shifts a child that has
        ' not yet been visited. With three children, removing index 2 leaves indexes 0 and 1
        ' unchanged for the next passes. A child with no Tag is left alone. In the non-folder
        ' case, the presence test scans the whole collection, not only the entries that matchID
        ' accepted above.
        While nodeCount >= 0
            explorerTreeNodeNode = nodes(nodeCount).Tag
            If Not explorerTreeNodeNode Is Nothing Then
                nodeID = explorerTreeNodeNode.NodeID
                nodeFound = False

                If TypeOf Explorer Is Folder Then
                    For Each dtrExplorer1 As DataRow In dtblExplorer.Rows
                        If nodeID = dtrExplorer1.Item(Explorer.getColumnID) Then
                            nodeFound = True
                            Exit For
                        End If
                    Next
                Else
                    Dim TableValue As TableValue
                    For Each TableValue In tableValueCollection
                        If nodeID = TableValue.TableID Then
                            nodeFound = True
                            Exit For
                        End If
                    Next
                End If
                If Not nodeFound Then
                    ' The Tag is cleared before removal, so the detached node no longer references
                    ' its ExplorerTreeNode.
                    nodes(nodeCount).Tag = Nothing
                    nodes.RemoveAt(nodeCount)
                End If
            End If
            nodeCount = nodeCount - 1
        End While


    End Sub
    ''' <summary>
    ''' Decides whether an import TableValue belongs under the expanded node, based on the type of
    ''' that node's child Explorer. Organisation and SeasonYear accept every entry. Farm, Paddock,
    ''' LabTestGroup and Recommendation compare key fields. Any other type returns False, so a node
    ''' of that kind lists no import children.
    ''' </summary>
    Private Function matchID(ByVal Explorer As Explorer, ByVal TableValue As TableValue) As Boolean
        ' Check table merge.

        If TypeOf Explorer Is Organisation Then
            Return True
        ElseIf TypeOf Explorer Is Farm Then
            Return matchIDFarm(Explorer, TableValue)
        ElseIf TypeOf Explorer Is Paddock Then
            Return matchIDPaddock(Explorer, TableValue)
        ElseIf TypeOf Explorer Is SeasonYear Then
            Return True
        ElseIf TypeOf Explorer Is LabTestGroup Then
            Return matchIDLabTestGroup(Explorer, TableValue)
        ElseIf TypeOf Explorer Is Data.Recommendation Then
            Return matchIDRecommendation(Explorer, TableValue)
        End If

        Return False
    End Function
    ''' <summary>
    ''' The Farm explorer's KeyID is compared with the entry's ParentID, which is the import ID of
    ''' the record the farm was nested under in the document. With KeyID 7, only entries whose
    ''' ParentID is 7 are listed.
    ''' </summary>
    Private Function matchIDFarm(ByVal Farm As Farm, ByVal TableValue As TableValue) As Boolean
        Return Farm.KeyID = TableValue.ParentID
    End Function
    ''' <summary>
    ''' The key field compared depends on KeyCol. FarmID compares KeyID, and SeasonYearID_FarmID
    ''' compares KeyFarmID; both are checked against the entry's ParentID, the import ID of the farm
    ''' the paddock was nested under. Any other KeyCol returns False, so no paddocks are listed.
    ''' </summary>
    Private Function matchIDPaddock(ByVal Paddock As Paddock, ByVal TableValue As TableValue) As Boolean
        Select Case Paddock.KeyCol
            Case Paddock.KeyCols.FarmID
                Return Paddock.KeyID = TableValue.ParentID
            Case Paddock.KeyCols.SeasonYearID_FarmID
                Return Paddock.KeyFarmID = TableValue.ParentID
        End Select

        Return False
    End Function
    ''' <summary>
    ''' A group has no direct parent link in the tree, so each of its lab tests is walked upward
    ''' through parent IDs. PaddockSectionID finds the section, the section's ParentID finds the
    ''' management zone, and the zone's ParentID finds the paddock. The group matches as soon as one
    ''' lab test passes the KeyCol test. A group with no LabTest array never matches. Each lookup
    ''' result is used directly, so the referenced section, zone and paddock must all exist in the
    ''' document.
    ''' </summary>
    Private Function matchIDLabTestGroup(ByVal LabTestGroup As LabTestGroup, ByVal TableValue As TableValue) As Boolean
        Dim MergeDocumentLabTestGroup As MergeDocumentLabTestGroup = TableValue.ImportObject
        Dim MergeDocumentLabTestGroupLabTestSet() As MergeDocumentLabTestGroupLabTest = MergeDocumentLabTestGroup.LabTest
        If MergeDocumentLabTestGroupLabTestSet Is Nothing Then Return False

        For Each MergeDocumentLabTestGroupLabTest As MergeDocumentLabTestGroupLabTest In MergeDocumentLabTestGroupLabTestSet

            Dim tvPaddockSection As TableValue = matchIDGetTableValue("PaddockSection", MergeDocumentLabTestGroupLabTest.PaddockSectionID)
            Dim TvManagementZone As TableValue = matchIDGetTableValue("ManagementZone", tvPaddockSection.ParentID)
            Dim tvPaddock As TableValue = matchIDGetTableValue("Paddock", TvManagementZone.ParentID)
            Dim MergeDocumentOrganisationFarmPaddockManagementZone As MergeDocumentOrganisationFarmPaddockManagementZone = TvManagementZone.ImportObject
            ' Despite its name, this holds the zone's ParentID, the same value just used to find
            ' the paddock, so it is the paddock's import ID. The PaddockID and
            ' SeasonYearID_PaddockID cases compare against it.
            Dim ManagementZoneSeasonYearID As Long = TvManagementZone.ParentID
            Dim PaddockFarmID As Long = tvPaddock.ParentID


            ' PaddockID needs only the paddock to agree. The two SeasonYearID cases also require
            ' the zone's SeasonYearID to equal KeySeasonYearID, paired with either the farm (the
            ' paddock's ParentID) or the paddock. For example, KeyFarmID 4 with KeySeasonYearID 9
            ' matches a lab test whose paddock has ParentID 4 and whose zone has SeasonYearID 9.
            ' And evaluates both operands before combining them.
            Select Case LabTestGroup.KeyCol
                Case LabTestGroup.KeyCols.PaddockID
                    If LabTestGroup.KeyID = ManagementZoneSeasonYearID Then
                        Return True
                    End If
                Case LabTestGroup.KeyCols.SeasonYearID_FarmID
                    If LabTestGroup.KeyFarmID = PaddockFarmID And _
                        MergeDocumentOrganisationFarmPaddockManagementZone.SeasonYearID = LabTestGroup.KeySeasonYearID Then
                        Return True
                    End If

                Case LabTestGroup.KeyCols.SeasonYearID_PaddockID
                    If LabTestGroup.KeyPaddockID = ManagementZoneSeasonYearID And _
                        MergeDocumentOrganisationFarmPaddockManagementZone.SeasonYearID = LabTestGroup.KeySeasonYearID Then
                        Return True
                    End If

            End Select

        Next

        Return False
    End Function
    ''' <summary>
    ''' Uses the same upward walk and KeyCol tests as matchIDLabTestGroup, applied to each
    ''' evaluation. An evaluation that names a lab test takes the PaddockSectionID from that lab
    ''' test's import object; otherwise it uses its own PaddockSectionID. The first qualifying
    ''' evaluation returns True, and a recommendation without evaluations returns False.
    ''' </summary>
    Private Function matchIDRecommendation(ByVal Recommendation As Data.Recommendation, ByVal TableValue As TableValue) As Boolean
        Dim MergeDocumentRecommendation As MergeDocumentRecommendation = TableValue.ImportObject
        Dim MergeDocumentRecommendationRecommendationEvaluationSet() As MergeDocumentRecommendationRecommendationEvaluation = MergeDocumentRecommendation.RecommendationEvaluation
        If MergeDocumentRecommendationRecommendationEvaluationSet Is Nothing Then Return False

        For Each MergeDocumentRecommendationRecommendationEvaluation As MergeDocumentRecommendationRecommendationEvaluation In MergeDocumentRecommendationRecommendationEvaluationSet

            Dim PaddockSectionID As Long = 0

            If MergeDocumentRecommendationRecommendationEvaluation.LabTestIDSpecified Then
                Dim TvLabTest1 As TableValue = matchIDGetTableValue("LabTest", MergeDocumentRecommendationRecommendationEvaluation.LabTestID)
                Dim TvLabTest As MergeDocumentLabTestGroupLabTest = TvLabTest1.ImportObject
                PaddockSectionID = TvLabTest.PaddockSectionID
            Else
                PaddockSectionID = MergeDocumentRecommendationRecommendationEvaluation.PaddockSectionID
            End If

            Dim tvPaddockSection As TableValue = matchIDGetTableValue("PaddockSection", PaddockSectionID)
            Dim tvManagementZone As TableValue = matchIDGetTableValue("ManagementZone", tvPaddockSection.ParentID)
            Dim tvPaddock As TableValue = matchIDGetTableValue("Paddock", tvManagementZone.ParentID)
            Dim MergeDocumentOrganisationFarmPaddockManagementZone As MergeDocumentOrganisationFarmPaddockManagementZone = tvManagementZone.ImportObject
            ' As in matchIDLabTestGroup, this is the zone's ParentID, which is the paddock's
            ' import ID.
            Dim ManagementZoneSeasonYearID As Long = tvManagementZone.ParentID
            Dim PaddockFarmID As Long = tvPaddock.ParentID

            Select Case Recommendation.KeyCol
                Case Recommendation.KeyCols.PaddockID
                    If Recommendation.KeyID = ManagementZoneSeasonYearID Then
                        Return True
                    End If
                Case Recommendation.KeyCols.SeasonYearID_FarmID
                    If Recommendation.KeyFarmID = PaddockFarmID And _
                        MergeDocumentOrganisationFarmPaddockManagementZone.SeasonYearID = Recommendation.KeySeasonYearID Then
                        Return True
                    End If

                Case Recommendation.KeyCols.SeasonYearID_PaddockID
                    If Recommendation.KeyPaddockID = ManagementZoneSeasonYearID And _
                        MergeDocumentOrganisationFarmPaddockManagementZone.SeasonYearID = Recommendation.KeySeasonYearID Then
                        Return True
                    End If

            End Select

        Next

        Return False
    End Function
    ''' <summary>
    ''' Looks up an entry by its import ID in the collection of the named table, where the table
    ''' name is the document property name such as "PaddockSection". It returns Nothing when that
    ''' table was never loaded. Every caller in this form uses the result immediately.
    ''' </summary>
    Private Function matchIDGetTableValue(ByVal Table As String, ByVal matchID As Long) As TableValue
        ' find match parent TableValue by id

        Dim tableValueCollection As TableValueCollection = m_mergeImport.TableTableValueCollection(Table)
        If tableValueCollection Is Nothing Then Return Nothing

        Return tableValueCollection.getTableID(matchID)

    End Function
    ''' <summary>
    ''' Fills a node collection for the first time; it is used for the root level at load. Unlike
    ''' populateTreeNodes, it only adds nodes and applies no matchID filter. For a Folder it adds
    ''' every listed row. For other explorers it adds entries chosen by parent ID alone.
    ''' </summary>
    Private Sub populateTreeNodesChild(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As Explorer, ByVal checked As Boolean)
        If TypeOf explorer Is Folder Then
            Dim dtblExplorer As DataTable = explorer.getListRows(Nothing)
            If dtblExplorer Is Nothing Then
                MsgBox("Unable to display tree node for object " & explorer.GetType.ToString & vbCrLf & "Error: " & explorer.LastError)
                Exit Sub
            End If
            ' add any new explorer nodes that have been inserted since last polpulated

            For Each dtrExplorer As DataRow In dtblExplorer.Rows
                populateTreeNodeAdd(dtrExplorer.Item(explorer.getColumnID), dtrExplorer.Item(explorer.getColumnName) & "", nodes, explorer, checked)
            Next
        Else
            Dim tableValueCollection As TableValueCollection = m_mergeImport.TableTableValueCollection(explorer.GetType.Name)
            If tableValueCollection Is Nothing Then
                MsgBox("Unable to display tree node for object " & explorer.GetType.ToString)
                Exit Sub
            End If

            Dim nodeExplorerTree As ExplorerTreeNode = Nothing
            If Not nodes.ParentNode Is Nothing Then
                nodeExplorerTree = nodes.ParentNode.Tag
            End If

            ' add any new explorer nodes that have been inserted since last polpulated

            For Each tableValue As TableValue In tableValueCollection
                ' At the root, nodes.ParentNode is Nothing, so every entry is added. Under a node,
                ' only entries whose ParentID equals that node's import ID are added.
                If nodeExplorerTree Is Nothing OrElse _
                    nodeExplorerTree.NodeID = tableValue.ParentID Then
                    populateTreeNodeAdd(tableValue.TableID, tableValue.TableName, nodes, explorer, checked)
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Creates one checkable node whose Tag is an ExplorerTreeNode. NodeID is the import or row ID.
    ''' NodeObject is the explorer that listed the node; its type chooses the icon and, later, the
    ''' selection collection in populateTreeIDs. NodeChildObject is the explorer that getChildNode
    ''' returns, and it drives expansion. The expand arrow is forced visible because children are
    ''' only loaded on expand.
    ''' </summary>
    Private Sub populateTreeNodeAdd(ByVal nodeID As Long, ByVal nodeName As String, ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As Explorer, ByVal checked As Boolean)


        Dim ExplorerChild As Explorer
        ExplorerChild = explorer.getChildNode(nodeID)
        ' LabTest children are kept only under a LabTestGroup, and there they get no child
        ' explorer, which makes them leaves. Every other node is kept only if its child explorer's
        ' type has an icon entry, so types left out of populateIcons never appear in the tree.
        If TypeOf ExplorerChild Is Data.LabTest Then
            ' LabTests appear under LabTestGroup
            If Not TypeOf explorer Is LabTestGroup Then
                Exit Sub
            End If
            ExplorerChild = Nothing
        Else
            If m_explorerIconCollection.Item(ExplorerChild.GetType.Name) Is Nothing Then
                Exit Sub
            End If
        End If

        ' create new explorer node
        Dim explorerTreeNodeNew As New ExplorerTreeNode
        explorerTreeNodeNew.NodeID = nodeID
        explorerTreeNodeNew.NodeObject = explorer
        explorerTreeNodeNew.NodeChildObject = ExplorerChild

        Dim node As New DevComponents.AdvTree.Node

        node.Text = nodeName
        ' Every node shows a check box. The initial state comes from the caller: the parent's
        ' Checked for children added on expand, and False at the root.
        node.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
        node.CheckBoxVisible = True
        node.Checked = checked
        node.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
        node.Tag = explorerTreeNodeNew

        ' The icon is chosen by the listing explorer's type, which is the node's own kind, not by
        ' the child explorer. If that type has no entry, the entry keyed by the base Explorer
        ' type's name is used.
        Dim explorerIcon As Merge.ExplorerIcon = m_explorerIconCollection.Item(explorer.GetType.Name)

        If explorerIcon Is Nothing Then
            explorerIcon = m_explorerIconCollection.Item(GetType(Explorer).Name)
        End If

        node.ImageIndex = explorerIcon.ImageIndex
        node.ImageExpandedIndex = explorerIcon.SelectedImageIndex

        nodes.Add(node)

    End Sub
    ''' <summary>
    ''' Returns False only for the placeholder shape: exactly one child whose text is "*" and whose
    ''' Tag is Nothing. An empty collection, or any collection of real nodes, counts as populated.
    ''' </summary>
    Private Function isTreeNodePopulated(ByVal Nodes As DevComponents.AdvTree.NodeCollection) As Boolean
        If Nodes.Count = 1 Then

            If Nodes(0).Text = "*" AndAlso Nodes(0).Tag Is Nothing Then
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Sets Checked on every node in the collection and, recursively, on all descendants that are
    ''' already loaded. Children not yet loaded are untouched; they pick up the parent's state when
    ''' populateTreeNodes creates them.
    ''' </summary>
    Private Sub checkTreeNodes(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal checked As Boolean)
        If nodes Is Nothing Then Exit Sub

        For Each node As DevComponents.AdvTree.Node In nodes
            node.Checked = checked
            checkTreeNodes(node.Nodes, checked)
        Next

    End Sub
    ''' <summary>
    ''' Reloads or refreshes the node's children every time it is about to expand, so the tree
    ''' reflects the current source on each expansion. The expansion is never cancelled here.
    ''' </summary>
    Private Sub tree_Export_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Export.BeforeExpand
        Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Checking or unchecking a node pushes the same state to all of its loaded descendants.
    ''' Checking also checks every ancestor up to the root, while unchecking leaves ancestors as
    ''' they are. As a result, a checked paddock always has its farm and organisation checked, which
    ''' populateTreeIDs depends on because it descends only through checked nodes.
    ''' </summary>
    Private Sub tree_Export_AfterCheck(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles tree_Export.AfterCheck
        ' The Static flag keeps its value across calls and stops re-entry while this handler is
        ' itself changing Checked on other nodes.
        Static m_updating As Boolean = False
        If m_updating Then Exit Sub
        m_updating = True

        Cursor = Cursors.WaitCursor
        ' e.Cell.Parent is the node that owns the clicked check box cell.
        checkTreeNodes(e.Cell.Parent.Nodes, e.Cell.Parent.Checked)
        If e.Cell.Parent.Checked Then
            Dim pNode As DevComponents.AdvTree.Node = e.Cell.Parent.Parent
            While Not pNode Is Nothing
                pNode.Checked = True
                pNode = pNode.Parent
            End While
        End If
        Cursor = Cursors.Default
        m_updating = False

    End Sub
    ''' <summary>
    ''' Checks every loaded node; children loaded later inherit the checked state when they are
    ''' created.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        Cursor = Cursors.WaitCursor
        checkTreeNodes(tree_Export.Nodes, True)
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Unchecks every loaded node, so any children added afterwards start unchecked.
    ''' </summary>
    Private Sub cmdClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClearAll.Click
        Cursor = Cursors.WaitCursor
        checkTreeNodes(tree_Export.Nodes, False)
        Cursor = Cursors.Default
    End Sub
    Private Sub cmdImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImport.Click
        Cursor = Cursors.WaitCursor
        doMergeImport()
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs the import in a fixed order: InitialiseImport, then gathering the checked nodes into
    ''' the selection collections, then MatchImport, then the finish dialog. The guard tests only
    ''' the Organisation collection. Since checking any node also checks its ancestors, a non-empty
    ''' selection includes its organisation. The form closes only when the finish dialog returns OK;
    ''' otherwise the user can change the selection and import again with the same MergeImport.
    ''' </summary>
    Private Sub doMergeImport()

        m_mergeImport.InitialiseImport()

        ' find all selected objects
        populateTreeIDs(tree_Export.Nodes)

        If m_mergeImport.TableValueCollectionOrganisation.Count = 0 Then
            MsgBox("No items selected to Import", MsgBoxStyle.Information)
            Exit Sub
        End If


        MatchImport()

        ' The finish form receives the same MergeImport instance, with its selections and match
        ' results, and Using disposes the form after it closes.
        Using frmSoilMateMergeImportFinish As New frmSoilMateMergeImportFinish(m_mergeImport)
            If frmSoilMateMergeImportFinish.ShowDialog = Windows.Forms.DialogResult.OK Then
                Close()
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Walks checked nodes only, depth-first. Each node's NodeObject type picks the selection
    ''' collection. SeasonYear nodes pass Nothing, so they add nothing themselves. populateTreeNode
    ''' is called before descending, so checked nodes that were never expanded get their children
    ''' created, each inheriting Checked = True. An unexpanded checked node therefore brings in its
    ''' whole subtree.
    ''' </summary>
    Private Sub populateTreeIDs(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection)
        Dim ExplorerTreeNode As ExplorerTreeNode
        For Each Node As DevComponents.AdvTree.Node In NodeCollection
            If Node.Checked Then
                ExplorerTreeNode = Node.Tag
                If TypeOf ExplorerTreeNode.NodeObject Is Organisation Then
                    populateImportTableValues(Node, ExplorerTreeNode, m_mergeImport.TableValueCollectionOrganisation)
                ElseIf TypeOf ExplorerTreeNode.NodeObject Is Farm Then
                    populateImportTableValues(Node, ExplorerTreeNode, m_mergeImport.TableValueCollectionFarm)
                ElseIf TypeOf ExplorerTreeNode.NodeObject Is Paddock Then
                    populateImportTableValues(Node, ExplorerTreeNode, m_mergeImport.TableValueCollectionPaddock)
                ElseIf TypeOf ExplorerTreeNode.NodeObject Is LabTestGroup Then
                    populateImportTableValues(Node, ExplorerTreeNode, m_mergeImport.TableValueCollectionLabTestGroup)
                ElseIf TypeOf ExplorerTreeNode.NodeObject Is Data.Recommendation Then
                    populateImportTableValues(Node, ExplorerTreeNode, m_mergeImport.TableValueCollectionRecommendation)

                ElseIf TypeOf ExplorerTreeNode.NodeObject Is SeasonYear Then
                    populateImportTableValues(Node, ExplorerTreeNode, Nothing)

                End If
                populateTreeNode(Node)
                populateTreeIDs(Node.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds the node's TableValue using NodeID in the collection named after NodeObject's type,
    ''' and adds it to the given collection when one is supplied. It then pulls in dependent records
    ''' for recommendations and lab test groups. If the tag, the explorer or the loaded table is
    ''' Nothing, it returns without adding anything.
    ''' </summary>
    Private Sub populateImportTableValues(ByVal Node As DevComponents.AdvTree.Node, _
    ByVal ExplorerTreeNode As ExplorerTreeNode, ByVal TableValueCollection As TableValueCollection)

        Dim executreeNode As ExplorerTreeNode = ExplorerTreeNode
        If executreeNode Is Nothing Then Exit Sub

        Dim explorer As Explorer = executreeNode.NodeObject
        If explorer Is Nothing Then Exit Sub

        ' get table value from node
        Dim explorerTableValues As TableValueCollection = m_mergeImport.TableTableValueCollection(explorer.GetType.Name)
        If explorerTableValues Is Nothing Then Exit Sub

        Dim TableValue As TableValue = explorerTableValues.getTableID(ExplorerTreeNode.NodeID)
        If Not TableValueCollection Is Nothing Then
            TableValueCollection.Add(TableValue)
        End If

        If TypeOf ExplorerTreeNode.NodeObject Is Data.Recommendation Then
            populateImportTableValuesRecommendation(TableValue)
        ElseIf TypeOf ExplorerTreeNode.NodeObject Is LabTestGroup Then
            populateImportTableValuesLabTestGroup(TableValue)
        End If
    End Sub

    ''' <summary>
    ''' For each lab test in the group, the paddock it belongs to is found through the section and
    ''' zone parent IDs and added to the Paddock selection; MatchImport later matches that paddock
    ''' together with its zones and sections. Next, every prelogged record in the document whose
    ''' LabTestID equals this lab test's ID is looked up locally by Barcode. Only barcodes with no
    ''' local row are pulled in through populateImportTableValuesLabTestPrelogged.
    ''' </summary>
    Private Sub populateImportTableValuesLabTestGroup(ByVal TableValue As TableValue)
        Dim MergeDocumentLabTestGroup As MergeDocumentLabTestGroup = TableValue.ImportObject
        Dim MergeDocumentLabTestGroupLabTestSet() As MergeDocumentLabTestGroupLabTest = MergeDocumentLabTestGroup.LabTest
        If MergeDocumentLabTestGroupLabTestSet Is Nothing Then Exit Sub

        For Each MergeDocumentLabTestGroupLabTest As MergeDocumentLabTestGroupLabTest In MergeDocumentLabTestGroupLabTestSet
            Dim tvPaddockSection As TableValue = matchIDGetTableValue("PaddockSection", MergeDocumentLabTestGroupLabTest.PaddockSectionID)
            Dim TvManagementZone As TableValue = matchIDGetTableValue("ManagementZone", tvPaddockSection.ParentID)
            Dim tvPaddock As TableValue = matchIDGetTableValue("Paddock", TvManagementZone.ParentID)

            m_mergeImport.TableValueCollectionPaddock.Add(tvPaddock)

            ' check prelogged
            If Not m_mergeImport.MergeDocument.LabTestPrelogged Is Nothing Then

                Dim dtblLabTestPrelogged As DataTable

                ' The whole LabTestPrelogged array is scanned once for each lab test; records
                ' without a LabTestID are skipped.
                For Each MergeDocumentLabTestPrelogged As MergeDocumentLabTestPrelogged In m_mergeImport.MergeDocument.LabTestPrelogged
                    If MergeDocumentLabTestPrelogged.LabTestIDSpecified Then
                        If MergeDocumentLabTestPrelogged.LabTestID = MergeDocumentLabTestGroupLabTest.LabTestID Then
                            dtblLabTestPrelogged = m_dataUtil.getData("LabTestPrelogged", "*", "Barcode = " & DataUtil.formatSQLString(MergeDocumentLabTestPrelogged.Barcode), "", SortSequences.Ascending, False)
                            If dtblLabTestPrelogged.Rows.Count <= 0 Then
                                ' next rla may already be imported associate
                                populateImportTableValuesLabTestPrelogged(MergeDocumentLabTestPrelogged.LabTestPreloggedID)
                            End If
                        End If
                    End If
                Next
            End If

        Next


    End Sub
    ''' <summary>
    ''' Gathers what a selected recommendation depends on: its base recommendation, the lab test
    ''' groups and paddocks of its evaluations, and the prelogged lab tests named by its SoilMate
    ''' rows. Each evaluation resolves its paddock section the same way as matchIDRecommendation,
    ''' and the paddock at the top of the section, zone, paddock chain is added to the selection.
    ''' </summary>
    Private Sub populateImportTableValuesRecommendation(ByVal TableValue As TableValue)

        Dim MergeDocumentRecommendation As MergeDocumentRecommendation = TableValue.ImportObject

        If MergeDocumentRecommendation.BaseRecommendationIDSpecified Then
            ' has to insert into table here, because it's not in the treeview
            For Each MergeDocumentRecommendationItem As MergeDocumentRecommendation In m_mergeImport.MergeDocument.Recommendation
                If MergeDocumentRecommendationItem.RecommendationID = MergeDocumentRecommendation.BaseRecommendationID Then
                    m_mergeImport.TableValueCollectionRecommendation.Add(MergeDocumentRecommendationItem.RecommendationID, _
                     0, MergeDocumentRecommendationItem.RecommendationName, MergeDocumentRecommendationItem)
                    Exit For
                End If
            Next
        End If

        Dim MergeDocumentRecommendationRecommendationEvaluationSet() As MergeDocumentRecommendationRecommendationEvaluation = MergeDocumentRecommendation.RecommendationEvaluation
        If Not MergeDocumentRecommendationRecommendationEvaluationSet Is Nothing Then

            For Each MergeDocumentRecommendationRecommendationEvaluation As MergeDocumentRecommendationRecommendationEvaluation In MergeDocumentRecommendationRecommendationEvaluationSet

                Dim PaddockSectionID As Long = 0

                If MergeDocumentRecommendationRecommendationEvaluation.LabTestIDSpecified Then
                    ' The lab test's ParentID is its group's import ID, so the group joins the
                    ' LabTestGroup selection. It is matched in MatchImport but does not itself go
                    ' through populateImportTableValuesLabTestGroup.
                    Dim TvLabTest1 As TableValue = matchIDGetTableValue("LabTest", MergeDocumentRecommendationRecommendationEvaluation.LabTestID)
                    Dim TvLabTestGroup1 As TableValue = matchIDGetTableValue("LabTestGroup", TvLabTest1.ParentID)
                    m_mergeImport.TableValueCollectionLabTestGroup.Add(TvLabTestGroup1)

                    Dim MergeDocumentLabTestGroupLabTest As MergeDocumentLabTestGroupLabTest = TvLabTest1.ImportObject
                    PaddockSectionID = MergeDocumentLabTestGroupLabTest.PaddockSectionID
                Else
                    PaddockSectionID = MergeDocumentRecommendationRecommendationEvaluation.PaddockSectionID
                End If


                Dim tvPaddockSection As TableValue = matchIDGetTableValue("PaddockSection", PaddockSectionID)
                Dim tvManagementZone As TableValue = matchIDGetTableValue("ManagementZone", tvPaddockSection.ParentID)
                Dim tvPaddock As TableValue = matchIDGetTableValue("Paddock", tvManagementZone.ParentID)

                m_mergeImport.TableValueCollectionPaddock.Add(tvPaddock)
            Next
        End If

        ' add recommendation soilmate (partial underneath LabTest objects)
        Dim MergeDocumentRecommendationRecommendationSoilMateSet() As MergeDocumentRecommendationRecommendationSoilMate = MergeDocumentRecommendation.RecommendationSoilMate

        If Not MergeDocumentRecommendationRecommendationSoilMateSet Is Nothing Then
            ' A LINQ to SQL context on g_connectionString reads the Barcode stored for the row's
            ' LabTestPreloggedID. FirstOrDefault gives Nothing when no row has that ID, and the
            ' row is then skipped. When a barcode is found, the DataUtil query by that barcode
            ' decides, as in the lab test group path, whether the prelogged record is pulled in:
            ' only when it returns zero rows.
            Dim LinqSoilMateDataContext As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
            For Each MergeDocumentRecommendationRecommendationSoilMate As MergeDocumentRecommendationRecommendationSoilMate In MergeDocumentRecommendationRecommendationSoilMateSet
                Dim LabTestPreloggedBarcode As String

                LabTestPreloggedBarcode = _
                    (From x In LinqSoilMateDataContext.LabTestPreloggeds _
                    Where x.LabTestPreloggedID = MergeDocumentRecommendationRecommendationSoilMate.LabTestPreloggedID _
                    Select x.Barcode).FirstOrDefault

                If Not LabTestPreloggedBarcode Is Nothing Then
                    Dim dtblLabTestPrelogged As DataTable
                    dtblLabTestPrelogged = m_dataUtil.getData("LabTestPrelogged", "*", "Barcode = " & DataUtil.formatSQLString(LabTestPreloggedBarcode), "", SortSequences.Ascending, False)
                    If dtblLabTestPrelogged.Rows.Count <= 0 Then
                        ' next rla may already be imported associate
                        populateImportTableValuesLabTestPrelogged(MergeDocumentRecommendationRecommendationSoilMate.LabTestPreloggedID)
                    End If
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Adds a prelogged record to its selection and returns at once if Add reports True. Otherwise
    ''' it resolves the lab test group and paddock for that record, and for every record naming it
    ''' as ParentLabTestPreloggedID. Child records contribute only their groups and paddocks; this
    ''' method does not add them to the LabTestPrelogged selection.
    ''' </summary>
    Private Sub populateImportTableValuesLabTestPrelogged(ByVal LabTestPreloggedID As Long)
        Dim TableValue As TableValue
        TableValue = matchIDGetTableValue("LabTestPrelogged", LabTestPreloggedID)
        If m_mergeImport.TableValueCollectionLabTestPrelogged.Add(TableValue) Then Exit Sub

        For Each MergeDocumentLabTestPrelogged As MergeDocumentLabTestPrelogged In m_mergeImport.MergeDocument.LabTestPrelogged
            If MergeDocumentLabTestPrelogged.LabTestPreloggedID = LabTestPreloggedID OrElse _
                    (MergeDocumentLabTestPrelogged.ParentLabTestPreloggedIDSpecified AndAlso _
                    MergeDocumentLabTestPrelogged.ParentLabTestPreloggedID = LabTestPreloggedID) Then
                ' Despite its name, LabTestID ends up holding a PaddockSectionID. It is taken from
                ' the lab test's import object when a LabTestID is specified, and otherwise from
                ' the prelogged record itself.
                Dim LabTestID As Long = 0

                If MergeDocumentLabTestPrelogged.LabTestIDSpecified Then
                    Dim tvLabTest1 As TableValue = matchIDGetTableValue("LabTest", MergeDocumentLabTestPrelogged.LabTestID)
                    Dim TvLabTestGroup As TableValue = matchIDGetTableValue("LabTestGroup", tvLabTest1.ParentID)
                    m_mergeImport.TableValueCollectionLabTestGroup.Add(TvLabTestGroup)

                    Dim MergeDocumentLabTestGroupLabTest As MergeDocumentLabTestGroupLabTest = tvLabTest1.ImportObject
                    LabTestID = MergeDocumentLabTestGroupLabTest.PaddockSectionID
                Else
                    LabTestID = MergeDocumentLabTestPrelogged.PaddockSectionID
                End If

                Dim tvPaddockSection As TableValue = matchIDGetTableValue("PaddockSection", LabTestID)
                Dim TvManagementZone As TableValue = matchIDGetTableValue("ManagementZone", tvPaddockSection.ParentID)
                Dim tvPaddock As TableValue = matchIDGetTableValue("Paddock", TvManagementZone.ParentID)

                m_mergeImport.TableValueCollectionPaddock.Add(tvPaddock)

            End If
        Next


    End Sub

    ''' <summary>
    ''' Recursively flattens one document property into TableTableValueCollection(property name).
    ''' Each array element becomes a TableValue holding its ID (from the column getTableAttribute
    ''' chose), ParentColumnID as its parent ID, a display name and the element itself. Every
    ''' MergeDocument-typed property of the element is then walked with this element's ID as the
    ''' parent. Because the key is only the property name, a name used at several depths shares one
    ''' collection, and the parent ID is the only link back up.
    ''' </summary>
    Private Sub populateTableValues(ByVal ParentObject As Object, ByVal PropertyInfoNode As System.Reflection.PropertyInfo, ByVal ParentColumn As String, ByVal ParentColumnID As Long)

        Dim tableAttribute As TableAttribute
        Dim Table As String = PropertyInfoNode.Name

        tableAttribute = getTableAttribute(Table, PropertyInfoNode)

        ' create table value collection 
        Dim TableValueCollection As TableValueCollection
        ' The collection is created even for non-array or empty properties, so later lookups by
        ' that name find an empty collection rather than Nothing.
        TableValueCollection = m_mergeImport.TableTableValueCollection.Item(Table)
        If TableValueCollection Is Nothing Then
            TableValueCollection = New TableValueCollection
            m_mergeImport.TableTableValueCollection.Add(Table, TableValueCollection)
        End If

        ' Scalar MergeDocument properties stop here after registering their table; only arrays
        ' produce entries.
        If Not PropertyInfoNode.PropertyType.IsArray Then Exit Sub

        ' A property left as Nothing in the document yields no entries and no recursion below it.
        Dim ObjectValue As Object = PropertyInfoNode.GetValue(ParentObject, Nothing)
        If ObjectValue Is Nothing Then Exit Sub

        For Each Item As Object In ObjectValue

            ' each table item
            Dim name As String = ""

            Dim id As Long = 0



            Dim pi As System.Reflection.PropertyInfo
            ' The display name is chosen per table by the lowercased table name, so the case
            ' labels must be lower case. The specific cases read a named field or build "Field:ID"
            ' text. Every other table uses the element's <Table>Name property; a Farm table, for
            ' example, reads FarmName. If that property is missing, the name becomes "Error:" plus
            ' the table name and ParentColumnID.
            Select Case Table.ToLower
                Case "adviser"
                    Dim adviser As MergeDocumentAdviser = Item
                    name = adviser.LoginName
                Case "contact"
                    Dim contact As MergeDocumentContact = Item
                    name = contact.Surname
                Case "labtestgroup"
                    Dim LabTestGroup As MergeDocumentLabTestGroup = Item
                    name = LabTestGroup.ReportRef
                Case "labtest"
                    Dim LabTest As MergeDocumentLabTestGroupLabTest = Item
                    name = LabTest.ReportRef
                Case "labtestprelogged"
                    Dim LabTestPrelogged As MergeDocumentLabTestPrelogged = Item
                    name = LabTestPrelogged.Barcode

                ' The name is GrowingYear plus the Ref_Season description when exactly one season
                ' row exists. Otherwise the SeasonID is shown instead; SeasonID 3 with no row
                ' gives the growing year followed by "SeasonID:3".
                Case "seasonyear"
                    Dim SeasonYear As MergeDocumentSeasonYear = Item
                    name = SeasonYear.GrowingYear
                    Dim dtblSeason As DataTable = m_dataUtil.getData("Ref_Season", "SeasonID", SeasonYear.SeasonID)
                    If Not dtblSeason Is Nothing AndAlso dtblSeason.Rows.Count = 1 Then
                        name = name & " " & dtblSeason.Rows(0).Item("Description")
                    Else
                        name = name & " " & "SeasonID:" & SeasonYear.SeasonID
                    End If
                ' The placeholder name is replaced by the parent blend's OtherBlendName plus the
                ' nutrient name from Ref_Nutrient, or "NutrientID:" and the ID when there is not
                ' exactly one row. ParentObject is the OtherBlend element this array was read
                ' from. MatchImport builds NewTableName the same way for matched nutrients.
                Case "otherblendnutrient"
                    Dim OtherBlendNutrient As MergeDocumentOtherBlendOtherBlendNutrient = Item
                    name = "OtherBlendNutrientID:" & OtherBlendNutrient.OtherBlendNutrientID
                    Dim MergeDocumentOtherBlend As MergeDocumentOtherBlend = ParentObject
                    If Not MergeDocumentOtherBlend Is Nothing Then
                        name = MergeDocumentOtherBlend.OtherBlendName
                        Dim dtblNutrient As DataTable
                        dtblNutrient = m_dataUtil.getData("Ref_Nutrient", "NutrientID", OtherBlendNutrient.NutrientID)
                        If Not dtblNutrient Is Nothing AndAlso dtblNutrient.Rows.Count = 1 Then
                            name = name & ", Nutrient:" & dtblNutrient.Rows(0).Item("NutrientName")
                        Else
                            name = name & ", NutrientID:" & OtherBlendNutrient.NutrientID
                        End If
                    End If

                Case "labtestanalyte"

                    Dim MergeDocumentLabTestGroupLabTestLabTestAnalyte As MergeDocumentLabTestGroupLabTestLabTestAnalyte = Item
                    name = "LabTestAnalyteID:" & MergeDocumentLabTestGroupLabTestLabTestAnalyte.LabTestAnalyteID

                Case "labtestgroupcsbp"
                    Dim MergeDocumentLabTestGroupLabTestGroupRALTEVIA As MergeDocumentLabTestGroupLabTestGroupRALTEVIA = Item
                    name = "LabTestGroupID:" & MergeDocumentLabTestGroupLabTestGroupRALTEVIA.LabTestGroupID

                Case "labtestcsbp"
                    Dim MergeDocumentLabTestGroupLabTestLabTestRALTEVIA As MergeDocumentLabTestGroupLabTestLabTestRALTEVIA = Item
                    name = "LabTestID:" & MergeDocumentLabTestGroupLabTestLabTestRALTEVIA.LabTestID

                Case "labtestcsbpplant"
                    Dim MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant As MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant = Item
                    name = "LabTestID:" & MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant.LabTestID

                Case "labtestcsbpsoil"
                    Dim MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil As MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil = Item
                    name = "LabTestID:" & MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil.LabTestID

                Case Else
                    ' to get description value from column
                    pi = tableAttribute.itemType.GetProperty(Table & "Name")
                    If pi Is Nothing Then
                        name = "Error:" & Table & ":" & ParentColumnID
                    Else
                        name = pi.GetValue(Item, Nothing)
                    End If
            End Select


            ' load id value from column

            pi = tableAttribute.itemType.GetProperty(tableAttribute.columnID)
            ' Without the ID column, the element is not added and id stays 0. Its children are
            ' still walked, but they are recorded with parent ID 0.
            If pi Is Nothing Then
                MsgBox("ID Column is missing " & tableAttribute.columnID)
            Else
                ' The boxed ID value is converted to Long; by the rule in getTableAttribute, the
                ' ID column is an Int32 property.
                id = pi.GetValue(Item, Nothing)

                TableValueCollection.Add(New TableValue(id, ParentColumnID, name, Item))
            End If

            ' recurcively populate array tables below table
            For Each pi In tableAttribute.itemType.GetProperties

                ' Only MergeDocument-typed properties, meaning nested records and arrays of them,
                ' recurse. A table with no ID column reports that once for each such property
                ' instead of recursing.
                If Not isAttribute(pi.PropertyType) Then
                    If tableAttribute.columnID Is Nothing Then
                        MsgBox("ID Field for table " & Table & " is missing")
                    Else
                        populateTableValues(Item, pi, tableAttribute.columnID, id)
                    End If
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Builds and caches, per table name, the element type, its scalar properties and its ID
    ''' column. The ID column is the first Int32 scalar property whose name ends in "ID", in the
    ''' order GetProperties returns them. A type with no such property gets columnID Nothing.
    ''' </summary>
    Private Function getTableAttribute(ByVal Table As String, ByVal PropertyInfoNode As System.Reflection.PropertyInfo) As TableAttribute
        Dim itemType As System.Type
        Dim columnID As String = Nothing
        Dim attributeCollection As ArrayList = New ArrayList

        Dim tableAttribute As TableAttribute

        tableAttribute = m_mergeImport.TableTableAttributeCollection.Item(Table)
        If tableAttribute Is Nothing Then
            If PropertyInfoNode.PropertyType.IsArray Then
                ' loop though to add any date columns for single items
                itemType = System.Type.GetType(PropertyInfoNode.PropertyType.FullName.Substring(0, PropertyInfoNode.PropertyType.FullName.Length - 2))
            Else
                itemType = System.Type.GetType(PropertyInfoNode.PropertyType.FullName)
            End If

            Dim hasAttributeName As String = ""
            Dim hasArray As Boolean = False

            For Each pi As System.Reflection.PropertyInfo In itemType.GetProperties
                If isAttribute(pi.PropertyType) Then
                    ' helps to do any value compensation at this point if required 
                    ' compare against itself as specified will return true
                    If hasAttributeName <> pi.Name Then
                        ' A property is skipped when its name is the previously kept property's
                        ' name plus "Specified". For example, LabTestID is kept and sets the
                        ' expected name to LabTestIDSpecified, so a LabTestIDSpecified that comes
                        ' right after it is dropped and the expectation is reset. A Specified flag
                        ' that does not immediately follow its value property is kept.
                        attributeCollection.Add(pi)
                        hasAttributeName = pi.Name & "Specified"
                    Else
                        hasAttributeName = ""
                    End If

                    If pi.PropertyType Is GetType(System.Int32) Then
                        If columnID Is Nothing Then
                            If pi.Name.EndsWith("ID") Then
                                columnID = pi.Name
                            End If
                        End If
                    End If
                Else
                    hasArray = True
                End If

            Next

            tableAttribute = New TableAttribute
            tableAttribute.itemType = itemType
            tableAttribute.attributeCollection = attributeCollection
            tableAttribute.columnID = columnID

            m_mergeImport.TableTableAttributeCollection.Add(Table, tableAttribute)

        End If
        Return tableAttribute

    End Function

    ''' <summary>
    ''' Any type whose Name begins with MergeDocument counts as a record container. This includes
    ''' array types such as MergeDocumentOrganisationFarm[], whose Name is the element name plus
    ''' "[]". Everything else, such as Int32, String, DateTime or Boolean, counts as a scalar
    ''' attribute.
    ''' </summary>
    Private Function isAttribute(ByVal Type As System.Type) As Boolean
        ' Returns false if the type is a merge document container
        If Type.Name.StartsWith("MergeDocument") Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Looks for a local row for every selected entry and its dependants, and records the outcome
    ''' on the TableValue. MatchFound is the result, MatchID is the local key, NewTableName is the
    ''' local display name, and MatchUpdated is True when the document's DateModified is later than
    ''' the local one. Most tables match on UniqueRefLocal and need exactly one row; zero or several
    ''' rows leave the entry unmatched. The phases run in a fixed order because earlier phases add
    ''' entries to collections that later phases walk: zones add SeasonYear entries, farms and
    ''' advisers add Contact entries, and recommendations add Adviser, OtherBlend and
    ''' EvaluationModelParameter entries.
    ''' </summary>
    Private Sub MatchImport()

        Dim dtblMatch As DataTable

        ' A group already matched on entry is skipped whole, its lab tests included. Otherwise the
        ' group is tried by UniqueRefLocal. Every lab test is added to the LabTest selection and
        ' tried by ReportRef, which also needs exactly one row.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionLabTestGroup
            If Not TableValue.MatchFound Then
                Dim MergeDocumentLabTestGroup As MergeDocumentLabTestGroup = TableValue.ImportObject

                ' try sql select
                dtblMatch = m_dataUtil.getData("LabTestGroup", "*", "UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentLabTestGroup.UniqueRefLocal), "", SortSequences.Ascending, False)

                If dtblMatch.Rows.Count = 1 Then
                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                    TableValue.MatchFound = True
                    TableValue.MatchID = dtrMath.Item("LabTestGroupID")
                    TableValue.NewTableName = dtrMath.Item("ReportRef")
                    TableValue.MatchUpdated = (MergeDocumentLabTestGroup.DateModified > dtrMath.Item("DateModified"))
                End If

                Dim MergeDocumentLabTestGroupLabTestSet() As MergeDocumentLabTestGroupLabTest = MergeDocumentLabTestGroup.LabTest
                ' A missing LabTest array is replaced by an empty one, so the group-level RALTEVIA
                ' handling after the loop still runs.
                If MergeDocumentLabTestGroupLabTestSet Is Nothing Then MergeDocumentLabTestGroupLabTestSet = New MergeDocumentLabTestGroupLabTest() {}
                For Each MergeDocumentLabTestGroupLabTest As MergeDocumentLabTestGroupLabTest In MergeDocumentLabTestGroupLabTestSet
                    Dim TableValueLabTest As TableValue = m_mergeImport.TableTableValueCollection("LabTest").getTableID(MergeDocumentLabTestGroupLabTest.LabTestID)
                    m_mergeImport.TableValueCollectionLabTest.Add(TableValueLabTest)

                    ' try sql select
                    dtblMatch = m_dataUtil.getData("LabTest", "*", "ReportRef = " & DataUtil.formatSQLString(MergeDocumentLabTestGroupLabTest.ReportRef), "", SortSequences.Ascending, False)

                    ' A matched lab test records its own match. When the local row has a
                    ' PaddockSectionID, the document's section is matched to that local section
                    ' and the climb continues from there; a blank local section does nothing more.
                    ' An unmatched lab test marks its section chain unmatched, which leaves
                    ' already matched levels untouched.
                    If dtblMatch.Rows.Count = 1 Then
                        Dim dtrMath As DataRow = dtblMatch.Rows(0)
                        ' add associate table values
                        If Not TableValue.MatchFound Then
                            ' An unmatched group is adopted from the local group of the first lab
                            ' test matched by ReportRef, and the group's RALTEVIA rows then take
                            ' its MatchID.
                            Dim LabTestGroupID As Long = dtrMath.Item("LabTestGroupID")


                            ' The group row is read back by the lab test's local LabTestGroupID to
                            ' get its ReportRef and DateModified.
                            Dim dtblLabTestGroup As DataTable = m_dataUtil.getData("LabTestGroup", "LabTestGroupID", LabTestGroupID, "", SortSequences.Ascending)
                            ' check labTestID only first row probably not correct
                            Dim dtrLabTestGroup As DataRow = dtblLabTestGroup.Rows(0)
                            TableValue.MatchFound = True
                            TableValue.MatchID = LabTestGroupID
                            TableValue.NewTableName = dtrLabTestGroup.Item("ReportRef")
                            TableValue.MatchUpdated = (MergeDocumentLabTestGroup.DateModified > dtrLabTestGroup.Item("DateModified"))


                            If MergeDocumentLabTestGroup.LabTestGroupRALTEVIA Is Nothing = False Then
                                For Each MergeDocumentLabTestGroupLabTestGroupRALTEVIA As MergeDocumentLabTestGroupLabTestGroupRALTEVIA In MergeDocumentLabTestGroup.LabTestGroupRALTEVIA
                                    Dim TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA As TableValue = m_mergeImport.TableTableValueCollection("LabTestGroupRALTEVIA").getTableID(MergeDocumentLabTestGroupLabTestGroupRALTEVIA.LabTestGroupID)
                                    If Not TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.MatchFound Then
                                        m_mergeImport.TableValueCollectionLabTestGroupRALTEVIA.Add(TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA)
                                        If TableValue.MatchFound Then
                                            TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.MatchFound = True
                                            TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.MatchID = TableValue.MatchID
                                            TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.MatchUpdated = TableValue.MatchUpdated
                                            TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.NewTableName = "LabTestGroupID:" & MergeDocumentLabTestGroupLabTestGroupRALTEVIA.LabTestGroupID
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        TableValueLabTest.MatchFound = True
                        TableValueLabTest.MatchID = dtrMath.Item("LabTestID")
                        TableValueLabTest.NewTableName = dtrMath.Item("ReportRef")

                        TableValueLabTest.MatchUpdated = (MergeDocumentLabTestGroupLabTest.DateModified > dtrMath.Item("DateModified"))

                        ' if paddockSection is included in db add to live import list
                        If Not DataUtil.isBlank(dtrMath.Item("PaddockSectionID")) Then
                            MatchImportPaddockSection(MergeDocumentLabTestGroupLabTest.PaddockSectionID, dtrMath.Item("PaddockSectionID"))
                        End If

                    Else
                        MatchImportPaddockSection(MergeDocumentLabTestGroupLabTest.PaddockSectionID, 0, False, 0, "", Nothing)
                    End If

                    ' The lab test's RALTEVIA, RALTEVIA plant and RALTEVIA soil rows are keyed by
                    ' the lab test's import ID. They are added to their selections either way, and
                    ' when the lab test matched, they take its MatchID and MatchUpdated.
                    If Not MergeDocumentLabTestGroupLabTest.LabTestRALTEVIA Is Nothing Then
                        For Each MergeDocumentLabTestGroupLabTestLabTestRALTEVIA As MergeDocumentLabTestGroupLabTestLabTestRALTEVIA In MergeDocumentLabTestGroupLabTest.LabTestRALTEVIA
                            Dim TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIA As TableValue = m_mergeImport.TableTableValueCollection("LabTestRALTEVIA").getTableID(MergeDocumentLabTestGroupLabTestLabTestRALTEVIA.LabTestID)
                            m_mergeImport.TableValueCollectionLabTestRALTEVIA.Add(TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIA)
                            If TableValueLabTest.MatchFound Then
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIA.MatchFound = True
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIA.MatchID = TableValueLabTest.MatchID
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIA.MatchUpdated = TableValueLabTest.MatchUpdated
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIA.NewTableName = "LabTestID:" & MergeDocumentLabTestGroupLabTestLabTestRALTEVIA.LabTestID
                            End If
                        Next
                    End If
                    If Not MergeDocumentLabTestGroupLabTest.LabTestRALTEVIAPlant Is Nothing Then
                        For Each MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant As MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant In MergeDocumentLabTestGroupLabTest.LabTestRALTEVIAPlant
                            Dim TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant As TableValue = m_mergeImport.TableTableValueCollection("LabTestRALTEVIAPlant").getTableID(MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant.LabTestID)
                            m_mergeImport.TableValueCollectionLabTestRALTEVIAPlant.Add(TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant)
                            If TableValueLabTest.MatchFound Then
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant.MatchFound = True
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant.MatchID = TableValueLabTest.MatchID
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant.MatchUpdated = TableValueLabTest.MatchUpdated
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant.NewTableName = "LabTestID:" & MergeDocumentLabTestGroupLabTestLabTestRALTEVIAPlant.LabTestID
                            End If
                        Next
                    End If

                    If Not MergeDocumentLabTestGroupLabTest.LabTestRALTEVIASoil Is Nothing Then
                        For Each MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil As MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil In MergeDocumentLabTestGroupLabTest.LabTestRALTEVIASoil
                            Dim TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil As TableValue = m_mergeImport.TableTableValueCollection("LabTestRALTEVIASoil").getTableID(MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil.LabTestID)
                            m_mergeImport.TableValueCollectionLabTestRALTEVIASoil.Add(TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil)
                            If TableValueLabTest.MatchFound Then
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil.MatchFound = True
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil.MatchID = TableValueLabTest.MatchID
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil.MatchUpdated = TableValueLabTest.MatchUpdated
                                TableValueMergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil.NewTableName = "LabTestID:" & MergeDocumentLabTestGroupLabTestLabTestRALTEVIASoil.LabTestID
                            End If
                        Next
                    End If

                    If Not MergeDocumentLabTestGroupLabTest.LabTestAnalyte Is Nothing Then
                        For Each MergeDocumentLabTestGroupLabTestLabTestAnalyte As MergeDocumentLabTestGroupLabTestLabTestAnalyte In MergeDocumentLabTestGroupLabTest.LabTestAnalyte
                            Dim TableValueMergeDocumentLabTestGroupLabTestLabTestAnalyte As TableValue _
                                = m_mergeImport.TableTableValueCollection("LabTestAnalyte").getTableID(MergeDocumentLabTestGroupLabTestLabTestAnalyte.LabTestAnalyteID)
                            m_mergeImport.TableValueCollectionLabTestAnalyte.Add(TableValueMergeDocumentLabTestGroupLabTestLabTestAnalyte)
                            If TableValueLabTest.MatchFound Then

                                TableValueMergeDocumentLabTestGroupLabTestLabTestAnalyte.MatchFound = True

                                ' Analyte rows are marked matched with MatchUpdated False when
                                ' their lab test matched, but they get no MatchID or NewTableName
                                ' here.
                                TableValueMergeDocumentLabTestGroupLabTestLabTestAnalyte.MatchUpdated = False
                            End If

                        Next
                    End If

                Next

                ' Group-level RALTEVIA rows that are still unmatched are added now, and they
                ' inherit the group's match if it has one. Rows already set during the adoption
                ' above are skipped.
                If Not MergeDocumentLabTestGroup.LabTestGroupRALTEVIA Is Nothing Then
                    For Each MergeDocumentLabTestGroupLabTestGroupRALTEVIA As MergeDocumentLabTestGroupLabTestGroupRALTEVIA In MergeDocumentLabTestGroup.LabTestGroupRALTEVIA
                        Dim TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA As TableValue = m_mergeImport.TableTableValueCollection("LabTestGroupRALTEVIA").getTableID(MergeDocumentLabTestGroupLabTestGroupRALTEVIA.LabTestGroupID)
                        If Not TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.MatchFound Then
                            m_mergeImport.TableValueCollectionLabTestGroupRALTEVIA.Add(TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA)

                            If TableValue.MatchFound Then
                                TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.MatchFound = True
                                TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.MatchID = TableValue.MatchID
                                TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.MatchUpdated = TableValue.MatchUpdated
                                TableValueMergeDocumentLabTestGroupLabTestGroupRALTEVIA.NewTableName = "LabTestGroupID:" & MergeDocumentLabTestGroupLabTestGroupRALTEVIA.LabTestGroupID
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ' Only unmatched recommendations are processed. Each one's adviser is added to the Adviser
        ' selection whether or not the recommendation itself matches, so the adviser phase below
        ' can try it.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionRecommendation
            If Not TableValue.MatchFound Then

                Dim MergeDocumentRecommendation As MergeDocumentRecommendation = TableValue.ImportObject

                dtblMatch = m_dataUtil.getData("Recommendation", "*", "UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentRecommendation.UniqueRefLocal), "", SortSequences.Ascending, False)
                m_mergeImport.TableValueCollectionAdviser.Add(m_mergeImport.TableTableValueCollection("Adviser").getTableID(MergeDocumentRecommendation.AdviserID))
                If dtblMatch.Rows.Count = 1 Then
                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                    TableValue.MatchFound = True
                    TableValue.MatchID = dtrMath.Item("RecommendationID")
                    TableValue.MatchUpdated = (MergeDocumentRecommendation.DateModified > dtrMath.Item("DateModified"))
                    TableValue.NewTableName = dtrMath.Item("RecommendationName")
                End If
                ' add recommendationGroup and, recommendationBlend and recommendationBlendAdditive
                If MergeDocumentRecommendation.RecommendationGroupIDSpecified Then
                    ' The group TableValue is fetched by ID, but it is added and matched only
                    ' inside the loop over the document's RecommendationGroup array, when an
                    ' element with that ID is found. A match sets MatchID and MatchUpdated but not
                    ' NewTableName.
                    Dim RecommendationGroupTableValue As TableValue = m_mergeImport.TableTableValueCollection("RecommendationGroup").getTableID(MergeDocumentRecommendation.RecommendationGroupID)
                    Dim MergeDocumentRecommendationGroupSet() As MergeDocumentRecommendationGroup = m_mergeImport.MergeDocument.RecommendationGroup
                    For Each MergeDocumentRecommendationGroup As MergeDocumentRecommendationGroup In MergeDocumentRecommendationGroupSet
                        If MergeDocumentRecommendation.RecommendationGroupID = MergeDocumentRecommendationGroup.RecommendationGroupID Then
                            m_mergeImport.TableValueCollectionRecommendationGroup.Add(RecommendationGroupTableValue)
                            dtblMatch = m_dataUtil.getData("RecommendationGroup", "*", "UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentRecommendationGroup.UniqueRefLocal), "", SortSequences.Ascending, False)
                            If dtblMatch.Rows.Count = 1 Then
                                Dim dtrMath As DataRow = dtblMatch.Rows(0)
                                RecommendationGroupTableValue.MatchFound = True
                                RecommendationGroupTableValue.MatchID = dtrMath.Item("RecommendationGroupID")
                                RecommendationGroupTableValue.MatchUpdated = (MergeDocumentRecommendationGroup.DateModified > dtrMath.Item("DateModified"))
                            End If
                        End If
                    Next
                End If

                If Not MergeDocumentRecommendation.RecommendationBlend Is Nothing Then
                    For Each MergeDocumentRecommendationRecommendationBlend As MergeDocumentRecommendationRecommendationBlend In MergeDocumentRecommendation.RecommendationBlend
                        ' Blends with an OtherBlendID are added to the OtherBlend selection and,
                        ' if not yet matched, tried by UniqueRefLocal, taking the first of any
                        ' rows found. The OtherBlend phase below queries every selected blend
                        ' again using the exactly-one rule and overwrites this result.
                        If MergeDocumentRecommendationRecommendationBlend.OtherBlendIDSpecified Then
                            Dim TableValueOtherBlend As TableValue = m_mergeImport.TableTableValueCollection("OtherBlend").getTableID(MergeDocumentRecommendationRecommendationBlend.OtherBlendID)
                            m_mergeImport.TableValueCollectionOtherBlend.Add(TableValueOtherBlend)
                            If Not TableValueOtherBlend.MatchFound Then
                                Dim MergeDocumentOtherBlend As MergeDocumentOtherBlend = TableValueOtherBlend.ImportObject
                                dtblMatch = m_dataUtil.getData("OtherBlend", "*", _
                                " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOtherBlend.UniqueRefLocal), "", SortSequences.Ascending, False)
                                If dtblMatch.Rows.Count >= 1 Then
                                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                                    TableValueOtherBlend.MatchFound = True
                                    TableValueOtherBlend.MatchID = dtrMath.Item("OtherBlendID")
                                    TableValueOtherBlend.MatchUpdated = (MergeDocumentOtherBlend.DateModified > dtrMath.Item("DateModified"))
                                End If
                            End If
                        End If


                    Next
                End If
                If Not MergeDocumentRecommendation.RecommendationEvaluation Is Nothing Then
                    For Each MergeDocumentRecommendationRecommendationEvaluation As MergeDocumentRecommendationRecommendationEvaluation In MergeDocumentRecommendation.RecommendationEvaluation
                        ' An evaluation's own PaddockSectionID is matched directly by
                        ' UniqueRefLocal. On a match, the climb starts at the management zone
                        ' using the local row's ManagementZoneID; otherwise the zone chain is
                        ' marked unmatched. Evaluations that reach a section only through a lab
                        ' test are covered by the lab test group phase, because
                        ' populateImportTableValuesRecommendation added that group.
                        If MergeDocumentRecommendationRecommendationEvaluation.PaddockSectionIDSpecified Then
                            Dim TableValueAliasPaddockSection As TableValue = m_mergeImport.TableTableValueCollection("PaddockSection").getTableID(MergeDocumentRecommendationRecommendationEvaluation.PaddockSectionID)
                            m_mergeImport.TableValueCollectionPaddockSection.Add(TableValueAliasPaddockSection)
                            If Not TableValueAliasPaddockSection.MatchFound Then

                                Dim MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection As MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection = TableValueAliasPaddockSection.ImportObject
                                dtblMatch = m_dataUtil.getData("PaddockSection", "*", _
                                    " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.UniqueRefLocal), "", SortSequences.Ascending, False)
                                If dtblMatch.Rows.Count = 1 Then
                                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                                    TableValueAliasPaddockSection.MatchFound = True
                                    TableValueAliasPaddockSection.MatchID = dtrMath.Item("PaddockSectionID")
                                    TableValueAliasPaddockSection.MatchUpdated = (MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.DateModified > dtrMath.Item("DateModified"))
                                    TableValueAliasPaddockSection.NewTableName = dtrMath.Item("PaddockSectionName")
                                    MatchImportManagementZone(MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.ManagementZoneID, dtrMath.Item("ManagementZoneID"))
                                Else
                                    MatchImportManagementZone(MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.ManagementZoneID, 0, False, 0, "", Nothing)
                                End If
                            End If
                        End If
                        ' Each CSBPBNSSoil row adds the EvaluationModelParameter entry with its
                        ' EvaluationModelParameterID to that selection; the matching happens in
                        ' the parameter phase below.
                        If Not MergeDocumentRecommendationRecommendationEvaluation.RecommendationEvaluationCSBPBNSSoil Is Nothing Then
                            For Each MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationCSBPBNSSoil As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationCSBPBNSSoil In MergeDocumentRecommendationRecommendationEvaluation.RecommendationEvaluationCSBPBNSSoil
                                Dim TableValueRecommendationEvaluationCSBPBNSSoil As TableValue = m_mergeImport.TableTableValueCollection("EvaluationModelParameter").getTableID(MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationCSBPBNSSoil.EvaluationModelParameterID)
                                m_mergeImport.TableValueCollectionEvaluationModelParameter.Add(TableValueRecommendationEvaluationCSBPBNSSoil)
                            Next
                        End If

                    Next
                End If
            End If
        Next

        ' For each selected paddock, every section and zone below it is added and matched by
        ' UniqueRefLocal, and each match climbs the chain with the local parent IDs. A zone match
        ' can reach MatchImportPaddock and mark this same paddock as matched. For that reason, the
        ' paddock's own UniqueRefLocal query at the end runs only if nothing below it has already
        ' matched it.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionPaddock
            Dim MergeDocumentOrganisationFarmPaddock As MergeDocumentOrganisationFarmPaddock = TableValue.ImportObject
            If Not MergeDocumentOrganisationFarmPaddock.ManagementZone Is Nothing Then

                For Each MergeDocumentOrganisationFarmPaddockManagementZone As MergeDocumentOrganisationFarmPaddockManagementZone In MergeDocumentOrganisationFarmPaddock.ManagementZone
                    If Not MergeDocumentOrganisationFarmPaddockManagementZone.PaddockSection Is Nothing Then
                        For Each MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection As MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection In MergeDocumentOrganisationFarmPaddockManagementZone.PaddockSection
                            Dim TableValueAliasPaddockSection As TableValue = m_mergeImport.TableTableValueCollection("PaddockSection").getTableID(MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.PaddockSectionID)
                            m_mergeImport.TableValueCollectionPaddockSection.Add(TableValueAliasPaddockSection)

                            If Not TableValueAliasPaddockSection.MatchFound Then

                                dtblMatch = m_dataUtil.getData("PaddockSection", "*", _
                                " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.UniqueRefLocal), "", SortSequences.Ascending, False)
                                If dtblMatch.Rows.Count = 1 Then
                                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                                    TableValueAliasPaddockSection.MatchFound = True
                                    TableValueAliasPaddockSection.MatchID = dtrMath.Item("PaddockSectionID")
                                    TableValueAliasPaddockSection.MatchUpdated = (MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.DateModified > dtrMath.Item("DateModified"))
                                    TableValueAliasPaddockSection.NewTableName = dtrMath.Item("PaddockSectionName")
                                    MatchImportManagementZone(MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.ManagementZoneID, dtrMath.Item("ManagementZoneID"))
                                Else
                                    MatchImportManagementZone(MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection.ManagementZoneID, 0, False, 0, "", Nothing)
                                End If
                            End If
                        Next
                    End If
                    ' create unless exists 
                    Dim TableValueManagementZone As TableValue = m_mergeImport.TableTableValueCollection("ManagementZone").getTableID(MergeDocumentOrganisationFarmPaddockManagementZone.ManagementZoneID)
                    ' A zone already matched during the section loop above, through
                    ' MatchImportManagementZone, is not queried again.
                    m_mergeImport.TableValueCollectionManagementZone.Add(TableValueManagementZone)
                    If Not TableValueManagementZone.MatchFound Then
                        dtblMatch = m_dataUtil.getData("ManagementZone", "*", _
                        " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOrganisationFarmPaddockManagementZone.UniqueRefLocal), "", SortSequences.Ascending, False)
                        If dtblMatch.Rows.Count = 1 Then
                            Dim dtrMath As DataRow = dtblMatch.Rows(0)
                            TableValueManagementZone.MatchFound = True
                            TableValueManagementZone.MatchID = dtrMath.Item("ManagementZoneID")
                            TableValueManagementZone.MatchUpdated = (MergeDocumentOrganisationFarmPaddockManagementZone.DateModified > dtrMath.Item("DateModified"))
                            TableValueManagementZone.NewTableName = dtrMath.Item("ManagementZoneName")
                            MatchImportPaddock(MergeDocumentOrganisationFarmPaddockManagementZone.PaddockID, dtrMath.Item("PaddockID"))

                        Else
                            MatchImportPaddock(MergeDocumentOrganisationFarmPaddockManagementZone.PaddockID, 0, False, 0, "", Nothing)
                        End If

                    End If
                Next
            End If
            If Not TableValue.MatchFound Then

                dtblMatch = m_dataUtil.getData("Paddock", "*", " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOrganisationFarmPaddock.UniqueRefLocal), "", SortSequences.Ascending, False)
                If dtblMatch.Rows.Count = 1 Then
                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                    TableValue.MatchFound = True
                    TableValue.MatchID = dtrMath.Item("PaddockID")
                    TableValue.MatchUpdated = (MergeDocumentOrganisationFarmPaddock.DateModified > dtrMath.Item("DateModified"))
                    TableValue.NewTableName = dtrMath.Item("PaddockName")
                    MatchImportFarm(MergeDocumentOrganisationFarmPaddock.FarmID, dtrMath.Item("FarmID"))
                Else
                    MatchImportFarm(MergeDocumentOrganisationFarmPaddock.FarmID, 0, False, 0, "", Nothing)
                End If
            End If
        Next

        ' Selected farms not already matched by a paddock climb are tried by UniqueRefLocal. The
        ' farm's ParentID is its organisation's import ID. That organisation then gets the local
        ' OrganisationID on a match, or is marked unmatched otherwise.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionFarm
            If Not TableValue.MatchFound Then
                Dim MergeDocumentOrganisationFarm As MergeDocumentOrganisationFarm = TableValue.ImportObject
                ' try sql select
                dtblMatch = m_dataUtil.getData("Farm", "*", " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOrganisationFarm.UniqueRefLocal), "", SortSequences.Ascending, False)

                If dtblMatch.Rows.Count = 1 Then
                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                    TableValue.MatchFound = True
                    TableValue.MatchID = dtrMath.Item("FarmID")
                    TableValue.MatchUpdated = (MergeDocumentOrganisationFarm.DateModified > dtrMath.Item("DateModified"))
                    TableValue.NewTableName = dtrMath.Item("FarmName")
                    MatchImportOrganisation(TableValue.ParentID, dtrMath.Item("OrganisationID"))
                Else
                    MatchImportOrganisation(TableValue.ParentID, 0, False, "", Nothing)
                End If
            End If
        Next

        ' Organisations are the last climb target, so those already matched through a farm are
        ' skipped and the rest are tried by UniqueRefLocal.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionOrganisation
            If Not TableValue.MatchFound Then
                Dim MergeDocumentOrganisation As MergeDocumentOrganisation = TableValue.ImportObject
                ' try sql select
                dtblMatch = m_dataUtil.getData("Organisation", "*", " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOrganisation.UniqueRefLocal), "", SortSequences.Ascending, False)

                If dtblMatch.Rows.Count = 1 Then
                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                    TableValue.MatchFound = True
                    TableValue.MatchID = dtrMath.Item("OrganisationID")
                    TableValue.MatchUpdated = (MergeDocumentOrganisation.DateModified > dtrMath.Item("DateModified"))
                    TableValue.NewTableName = dtrMath.Item("OrganisationName")
                End If
            End If
        Next

        ' Season years are always queried again, without a MatchFound guard. The query joins
        ' SeasonYear with Ref_Season on SeasonID and filters by the document's SeasonID and
        ' GrowingYear, which are placed into the SQL as plain numbers. Exactly one row sets
        ' MatchID and a name of GrowingYear followed by the description. MatchUpdated is not set.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionSeasonYear
            If TableValue.ImportObject Is Nothing Then MsgBox("table value with no object")

            Dim MergeDocumentSeasonYear As MergeDocumentSeasonYear = TableValue.ImportObject

            dtblMatch = m_dataUtil.getData("SeasonYear, Ref_Season", "*", _
                "SeasonYear.SeasonID = " & MergeDocumentSeasonYear.SeasonID & _
                " AND SeasonYear.GrowingYear =" & MergeDocumentSeasonYear.GrowingYear & _
                " AND SeasonYear.SeasonID = Ref_Season.SeasonID", "", SortSequences.Ascending, False)

            If dtblMatch.Rows.Count = 1 Then
                Dim sdrMath As DataRow = dtblMatch.Rows(0)
                TableValue.MatchFound = True
                TableValue.MatchID = sdrMath.Item("SeasonYearID")
                TableValue.NewTableName = sdrMath.Item("GrowingYear") & " " & sdrMath.Item("Description")
            Else
                TableValue.MatchFound = False
            End If
        Next


        ' Parameters match by EvaluationModelParameterName rather than by a unique reference, and
        ' take the first of any rows found; no row marks them unmatched.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionEvaluationModelParameter
            If TableValue.ImportObject Is Nothing Then MsgBox("table value with no object")

            Dim MergeDocumentEvaluationModelParameter As MergeDocumentEvaluationModelParameter = TableValue.ImportObject

            dtblMatch = m_dataUtil.getData("EvaluationModelParameter", "*", _
            "EvaluationModelParameterName = " & DataUtil.formatSQLString(MergeDocumentEvaluationModelParameter.EvaluationModelParameterName), "", SortSequences.Ascending, False)

            If dtblMatch.Rows.Count >= 1 Then
                Dim dtrMath As DataRow = dtblMatch.Rows(0)
                TableValue.MatchFound = True
                TableValue.MatchID = dtrMath.Item("EvaluationModelParameterID")
                TableValue.NewTableName = dtrMath.Item("EvaluationModelParameterName")
            Else
                TableValue.MatchFound = False
            End If
        Next


        ' add adviser comment, application comment, timing comment and contact
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionAdviser
            ' Unmatched advisers bring in their contact and all of their adviser, application and
            ' timing comments, each comment matched by UniqueRefLocal. The adviser itself matches
            ' on UniqueRefGlobal and needs exactly one row.
            If Not TableValue.MatchFound Then

                Dim MergeDocumentAdviser As MergeDocumentAdviser = TableValue.ImportObject
                m_mergeImport.TableValueCollectionContact.Add(m_mergeImport.TableTableValueCollection("Contact").getTableID(MergeDocumentAdviser.ContactID))

                If Not MergeDocumentAdviser.AdviserComment Is Nothing Then
                    For Each MergeDocumentAdviserAdviserComment As MergeDocumentAdviserAdviserComment In MergeDocumentAdviser.AdviserComment
                        Dim TableValueMergeDocumentAdviserAdviserComment As TableValue = m_mergeImport.TableTableValueCollection("AdviserComment").getTableID(MergeDocumentAdviserAdviserComment.AdviserCommentID)
                        m_mergeImport.TableValueCollectionAdviserComment.Add(TableValueMergeDocumentAdviserAdviserComment)
                        dtblMatch = m_dataUtil.getData("AdviserComment", "*", "UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentAdviserAdviserComment.UniqueRefLocal), "", SortSequences.Ascending, False)
                        If dtblMatch.Rows.Count = 1 Then
                            Dim dtrMath As DataRow = dtblMatch.Rows(0)
                            TableValueMergeDocumentAdviserAdviserComment.MatchFound = True
                            TableValueMergeDocumentAdviserAdviserComment.MatchID = dtrMath.Item("AdviserCommentID")
                            TableValueMergeDocumentAdviserAdviserComment.MatchUpdated = (MergeDocumentAdviserAdviserComment.DateModified > dtrMath.Item("DateModified"))
                            TableValueMergeDocumentAdviserAdviserComment.NewTableName = dtrMath.Item("AdviserCommentName")
                        Else
                            TableValueMergeDocumentAdviserAdviserComment.MatchFound = False
                        End If

                    Next
                End If
                If Not MergeDocumentAdviser.ApplicationComment Is Nothing Then
                    For Each MergeDocumentAdviserApplicationComment As MergeDocumentAdviserApplicationComment In MergeDocumentAdviser.ApplicationComment
                        Dim TableValueMergeDocumentAdviserApplicationComment As TableValue = m_mergeImport.TableTableValueCollection("ApplicationComment").getTableID(MergeDocumentAdviserApplicationComment.ApplicationCommentID)
                        m_mergeImport.TableValueCollectionApplicationComment.Add(TableValueMergeDocumentAdviserApplicationComment)
                        dtblMatch = m_dataUtil.getData("ApplicationComment", "*", "UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentAdviserApplicationComment.UniqueRefLocal), "", SortSequences.Ascending, False)
                        If dtblMatch.Rows.Count = 1 Then
                            Dim dtrMath As DataRow = dtblMatch.Rows(0)
                            TableValueMergeDocumentAdviserApplicationComment.MatchFound = True
                            TableValueMergeDocumentAdviserApplicationComment.MatchID = dtrMath.Item("ApplicationCommentID")
                            TableValueMergeDocumentAdviserApplicationComment.MatchUpdated = (MergeDocumentAdviserApplicationComment.DateModified > dtrMath.Item("DateModified"))
                            TableValueMergeDocumentAdviserApplicationComment.NewTableName = dtrMath.Item("ApplicationCommentName")
                        Else
                            TableValueMergeDocumentAdviserApplicationComment.MatchFound = False
                        End If

                    Next
                End If
                If Not MergeDocumentAdviser.TimingComment Is Nothing Then
                    For Each MergeDocumentAdviserTimingComment As MergeDocumentAdviserTimingComment In MergeDocumentAdviser.TimingComment
                        Dim TableValueMergeDocumentAdviserTimingComment As TableValue = m_mergeImport.TableTableValueCollection("TimingComment").getTableID(MergeDocumentAdviserTimingComment.TimingCommentID)
                        m_mergeImport.TableValueCollectionTimingComment.Add(TableValueMergeDocumentAdviserTimingComment)
                        dtblMatch = m_dataUtil.getData("TimingComment", "*", "UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentAdviserTimingComment.UniqueRefLocal), "", SortSequences.Ascending, False)
                        If dtblMatch.Rows.Count = 1 Then
                            Dim dtrMath As DataRow = dtblMatch.Rows(0)
                            TableValueMergeDocumentAdviserTimingComment.MatchFound = True
                            TableValueMergeDocumentAdviserTimingComment.MatchID = dtrMath.Item("TimingCommentID")
                            TableValueMergeDocumentAdviserTimingComment.MatchUpdated = (MergeDocumentAdviserTimingComment.DateModified > dtrMath.Item("DateModified"))
                            TableValueMergeDocumentAdviserTimingComment.NewTableName = dtrMath.Item("TimingCommentName")
                        Else
                            TableValueMergeDocumentAdviserTimingComment.MatchFound = False
                        End If
                    Next
                End If

                dtblMatch = m_dataUtil.getData("Adviser", "*", " UniqueRefGlobal = " & DataUtil.formatSQLString(MergeDocumentAdviser.UniqueRefGlobal), "", SortSequences.Ascending, False)
                If dtblMatch.Rows.Count = 1 Then
                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                    TableValue.MatchFound = True
                    TableValue.MatchID = dtrMath.Item("AdviserID")
                    TableValue.NewTableName = dtrMath.Item("LoginName")
                    TableValue.MatchUpdated = (MergeDocumentAdviser.DateModified > dtrMath.Item("DateModified"))
                    TableValue.NewTableName = dtrMath.Item("LoginName")
                Else
                    TableValue.MatchFound = False
                End If

            End If
        Next

        ' Every selected contact is queried again, so any earlier result is overwritten here.
        ' Contacts are added both by farm matching and by the adviser phase, so this phase runs
        ' after both.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionContact
            Dim MergeDocumentContact As MergeDocumentContact = TableValue.ImportObject
            dtblMatch = m_dataUtil.getData("Contact", "*", " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentContact.UniqueRefLocal), "", SortSequences.Ascending, False)
            If dtblMatch.Rows.Count = 1 Then
                Dim dtrMath As DataRow = dtblMatch.Rows(0)
                TableValue.MatchFound = True
                TableValue.MatchID = dtrMath.Item("ContactID")
                TableValue.MatchUpdated = (MergeDocumentContact.DateModified > dtrMath.Item("DateModified"))
                TableValue.NewTableName = dtrMath.Item("Surname")
            Else
                TableValue.MatchFound = False
            End If
        Next
        ' Every selected blend is queried again with the exactly-one rule, overwriting any
        ' first-row match made in the recommendation phase. Its nutrients are then added and
        ' matched. A matched nutrient's NewTableName is built from the blend name plus the
        ' nutrient name, the same form populateTableValues uses.
        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionOtherBlend
            Dim MergeDocumentOtherBlend As MergeDocumentOtherBlend = TableValue.ImportObject
            dtblMatch = m_dataUtil.getData("OtherBlend", "*", _
            " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOtherBlend.UniqueRefLocal), "", SortSequences.Ascending, False)
            If dtblMatch.Rows.Count = 1 Then
                Dim dtrMath As DataRow = dtblMatch.Rows(0)
                TableValue.MatchFound = True
                TableValue.MatchID = dtrMath.Item("OtherBlendID")
                TableValue.MatchUpdated = (MergeDocumentOtherBlend.DateModified > dtrMath.Item("DateModified"))
                TableValue.NewTableName = dtrMath.Item("OtherBlendName")
            Else
                TableValue.MatchFound = False
            End If
            For Each MergeDocumentOtherBlendOtherBlendNutrient As MergeDocumentOtherBlendOtherBlendNutrient In MergeDocumentOtherBlend.OtherBlendNutrient
                Dim TableValueMergeDocumentOtherBlendOtherBlendNutrient As TableValue = m_mergeImport.TableTableValueCollection("OtherBlendNutrient").getTableID(MergeDocumentOtherBlendOtherBlendNutrient.OtherBlendNutrientID)
                m_mergeImport.TableValueCollectionOtherBlendNutrient.Add(TableValueMergeDocumentOtherBlendOtherBlendNutrient)
                dtblMatch = m_dataUtil.getData("OtherBlendNutrient", "*", _
                " UniqueRefLocal = " & DataUtil.formatSQLString(MergeDocumentOtherBlendOtherBlendNutrient.UniqueRefLocal), "", SortSequences.Ascending, False)
                If dtblMatch.Rows.Count = 1 Then
                    Dim dtrMath As DataRow = dtblMatch.Rows(0)
                    TableValueMergeDocumentOtherBlendOtherBlendNutrient.MatchFound = True
                    TableValueMergeDocumentOtherBlendOtherBlendNutrient.MatchID = dtrMath.Item("OtherBlendNutrientID")
                    TableValueMergeDocumentOtherBlendOtherBlendNutrient.MatchUpdated = (MergeDocumentOtherBlendOtherBlendNutrient.DateModified > dtrMath.Item("DateModified"))
                    TableValueMergeDocumentOtherBlendOtherBlendNutrient.NewTableName = MergeDocumentOtherBlend.OtherBlendName

                    Dim dtblNutrient As DataTable
                    dtblNutrient = m_dataUtil.getData("Ref_Nutrient", "NutrientID", MergeDocumentOtherBlendOtherBlendNutrient.NutrientID)
                    If Not dtblNutrient Is Nothing AndAlso dtblNutrient.Rows.Count = 1 Then
                        TableValueMergeDocumentOtherBlendOtherBlendNutrient.NewTableName = TableValueMergeDocumentOtherBlendOtherBlendNutrient.NewTableName & ", Nutrient:" & dtblNutrient.Rows(0).Item("NutrientName")
                    Else
                        TableValueMergeDocumentOtherBlendOtherBlendNutrient.NewTableName = TableValueMergeDocumentOtherBlendOtherBlendNutrient.NewTableName & ", NutrientID:" & MergeDocumentOtherBlendOtherBlendNutrient.NutrientID
                    End If

                Else
                    TableValueMergeDocumentOtherBlendOtherBlendNutrient.MatchFound = False
                End If
            Next
        Next
        ' add labTestPrelogged(no children)

        For Each TableValue As TableValue In m_mergeImport.TableValueCollectionLabTestPrelogged

            ' Prelogged records are matched last, by UniqueRefLocal, and a match is named by the
            ' local Barcode.
            Dim MergeDocumentLabTestPrelogged As MergeDocumentLabTestPrelogged = TableValue.ImportObject
            dtblMatch = m_dataUtil.getData("LabTestPrelogged", "*", " UniqueRefLocal = " & _
                DataUtil.formatSQLString(MergeDocumentLabTestPrelogged.UniqueRefLocal), "", SortSequences.Ascending, False)

            If dtblMatch.Rows.Count = 1 Then
                Dim dtrMath As DataRow = dtblMatch.Rows(0)
                TableValue.MatchFound = True
                TableValue.MatchID = dtrMath.Item("LabTestPreloggedID")
                TableValue.MatchUpdated = (MergeDocumentLabTestPrelogged.DateModified > dtrMath.Item("DateModified"))
                TableValue.NewTableName = dtrMath.Item("Barcode")
            Else
                TableValue.MatchFound = False
            End If
        Next

    End Sub
    ''' <summary>
    ''' Entry point for a positive match. It reads the local section row by ID and forwards it with
    ''' MatchFound True, its ManagementZoneID, its name and its DateModified. Rows(0) is read
    ''' without a check, so the row must exist.
    ''' </summary>
    Private Sub MatchImportPaddockSection(ByVal ImportPaddockSectionID As Long, ByVal PaddockSectionID As Long)
        Dim dtblMatch As DataTable = m_dataUtil.getData("PaddockSection", "PaddockSectionID", PaddockSectionID)

        Dim dtrMath As DataRow = dtblMatch.Rows(0)
        MatchImportPaddockSection(ImportPaddockSectionID, PaddockSectionID, True, dtrMath.Item("ManagementZoneID"), dtrMath.Item("PaddockSectionName"), dtrMath.Item("DateModified"))
    End Sub
    ''' <summary>
    ''' Adds the document's section to the PaddockSection selection, then stops if the section is
    ''' already matched. This means a later negative result never undoes an earlier match, and the
    ''' climb ends at the first matched level. Otherwise it records the result and climbs to the
    ''' parent zone through ParentID, either with the local ManagementZoneID or as unmatched. On the
    ''' unmatched path, DateModified is Nothing, which for a DateTime is its default value, and it
    ''' is not read there.
    ''' </summary>
    Private Sub MatchImportPaddockSection(ByVal ImportPaddockSectionID As Long, ByVal PaddockSectionID As Long, ByVal MatchFound As Boolean, ByVal ManagementZoneID As Long, ByVal PaddockSectionName As String, ByVal DateModified As DateTime)

        Dim TableValuePaddockSection As TableValue

        TableValuePaddockSection = m_mergeImport.TableTableValueCollection("PaddockSection").getTableID(ImportPaddockSectionID)
        m_mergeImport.TableValueCollectionPaddockSection.Add(TableValuePaddockSection)

        If TableValuePaddockSection.MatchFound Then Exit Sub

        TableValuePaddockSection.MatchFound = MatchFound
        TableValuePaddockSection.MatchID = PaddockSectionID
        TableValuePaddockSection.NewTableName = PaddockSectionName

        If MatchFound Then
            Dim MergeDocumentPaddockSection As MergeDocumentOrganisationFarmPaddockManagementZonePaddockSection = TableValuePaddockSection.ImportObject
            TableValuePaddockSection.MatchUpdated = (MergeDocumentPaddockSection.DateModified > DateModified)
            MatchImportManagementZone(TableValuePaddockSection.ParentID, ManagementZoneID)
        Else
            MatchImportManagementZone(TableValuePaddockSection.ParentID, 0, MatchFound, 0, "", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Entry point for a positive zone match. It reads the local zone row by ID and forwards its
    ''' PaddockID, name and DateModified. The row must exist.
    ''' </summary>
    Private Sub MatchImportManagementZone(ByVal ImportManagementZoneID As Long, ByVal ManagementZoneID As Long)
        Dim dtblMatch As DataTable = m_dataUtil.getData("ManagementZone", "ManagementZoneID", ManagementZoneID)

        Dim dtrMath As DataRow = dtblMatch.Rows(0)
        MatchImportManagementZone(ImportManagementZoneID, ManagementZoneID, True, dtrMath.Item("PaddockID"), dtrMath.Item("ManagementZoneName"), dtrMath.Item("DateModified"))
    End Sub
    ''' <summary>
    ''' Applies the same guard and climb as the section overload, one level up; here
    ''' TableValuePaddock holds the ManagementZone entry. Before climbing, it adds the zone's
    ''' SeasonYear entry to the SeasonYear selection, whether or not the zone matched, so the season
    ''' year phase will try it.
    ''' </summary>
    Private Sub MatchImportManagementZone(ByVal ImportManagementZoneID As Long, ByVal ManagementZoneID As Long, ByVal MatchFound As Boolean, ByVal PaddockID As Long, ByVal ManagementZoneName As String, ByVal DateModified As DateTime)

        Dim TableValuePaddock As TableValue

        TableValuePaddock = m_mergeImport.TableTableValueCollection("ManagementZone").getTableID(ImportManagementZoneID)
        m_mergeImport.TableValueCollectionManagementZone.Add(TableValuePaddock)

        If TableValuePaddock.MatchFound Then Exit Sub


        TableValuePaddock.MatchFound = MatchFound
        TableValuePaddock.MatchID = ManagementZoneID
        TableValuePaddock.NewTableName = ManagementZoneName

        Dim MergeDocumentOrganisationFarmPaddockManagementZone As MergeDocumentOrganisationFarmPaddockManagementZone = TableValuePaddock.ImportObject
        ' dependent on SeasonYear Table
        m_mergeImport.TableValueCollectionSeasonYear.Add(m_mergeImport.TableTableValueCollection("SeasonYear").getTableID(MergeDocumentOrganisationFarmPaddockManagementZone.SeasonYearID))

        If MatchFound Then
            TableValuePaddock.MatchUpdated = (MergeDocumentOrganisationFarmPaddockManagementZone.DateModified > DateModified)
            ' The zone's ParentID is the import ID of its paddock.
            MatchImportPaddock(TableValuePaddock.ParentID, PaddockID)
        Else
            MatchImportPaddock(TableValuePaddock.ParentID, 0, MatchFound, 0, "", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Entry point for a positive paddock match. It reads the local paddock row by ID and forwards
    ''' its FarmID, name and DateModified. The row must exist.
    ''' </summary>
    Private Sub MatchImportPaddock(ByVal ImportPaddockID As Long, ByVal PaddockID As Long)
        Dim dtblMatch As DataTable = m_dataUtil.getData("Paddock", "PaddockID", PaddockID)

        Dim dtrMath As DataRow = dtblMatch.Rows(0)
        MatchImportPaddock(ImportPaddockID, PaddockID, True, dtrMath.Item("FarmID"), dtrMath.Item("PaddockName"), dtrMath.Item("DateModified"))
    End Sub
    ''' <summary>
    ''' Unlike the lower levels, this only reads from TableValueCollectionPaddock, so the paddock
    ''' must already be selected. It also means the paddock loop in MatchImport that leads here sees
    ''' no change to that collection. The climb continues to the farm through the paddock's
    ''' ParentID.
    ''' </summary>
    Private Sub MatchImportPaddock(ByVal ImportPaddockID As Long, ByVal PaddockID As Long, ByVal MatchFound As Boolean, ByVal FarmID As Long, ByVal PaddockName As String, ByVal DateModified As DateTime)

        Dim TableValuePaddock As TableValue

        TableValuePaddock = m_mergeImport.TableValueCollectionPaddock.getTableID(ImportPaddockID)
        If TableValuePaddock.MatchFound Then Exit Sub

        TableValuePaddock.MatchFound = MatchFound
        TableValuePaddock.MatchID = PaddockID
        TableValuePaddock.NewTableName = PaddockName

        If MatchFound Then
            Dim MergeDocumentOrganisationFarmPaddock As MergeDocumentOrganisationFarmPaddock = TableValuePaddock.ImportObject
            TableValuePaddock.MatchUpdated = (MergeDocumentOrganisationFarmPaddock.DateModified > DateModified)
            MatchImportFarm(TableValuePaddock.ParentID, FarmID)
        Else
            MatchImportFarm(TableValuePaddock.ParentID, 0, MatchFound, 0, "", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Entry point for a positive farm match. It reads the local farm row by ID and forwards its
    ''' OrganisationID, name and DateModified. The row must exist.
    ''' </summary>
    Private Sub MatchImportFarm(ByVal ImportFarmID As Long, ByVal FarmID As Long)
        Dim dtblMatch As DataTable = m_dataUtil.getData("Farm", "FarmID", FarmID)

        Dim dtrMath As DataRow = dtblMatch.Rows(0)
        MatchImportFarm(ImportFarmID, FarmID, True, dtrMath.Item("OrganisationID"), dtrMath.Item("FarmName"), dtrMath.Item("DateModified"))
    End Sub
    ''' <summary>
    ''' Reads the farm from the Farm selection without adding to it and records the result. It then
    ''' adds the farm's contact to the Contact selection, even when the farm is unmatched, before
    ''' climbing to the organisation through ParentID.
    ''' </summary>
    Private Sub MatchImportFarm(ByVal ImportFarmID As Long, ByVal FarmID As Long, ByVal MatchFound As Boolean, ByVal OrganisationID As Long, ByVal FarmName As String, ByVal DateModified As DateTime)
        Dim TableValueFarm As TableValue

        TableValueFarm = m_mergeImport.TableValueCollectionFarm.getTableID(ImportFarmID)
        If TableValueFarm.MatchFound Then Exit Sub

        TableValueFarm.MatchFound = MatchFound

        TableValueFarm.MatchID = FarmID

        TableValueFarm.NewTableName = FarmName

        ' add contact
        Dim MergeDocumentOrganisationFarm As MergeDocumentOrganisationFarm = TableValueFarm.ImportObject
        m_mergeImport.TableValueCollectionContact.Add(m_mergeImport.TableTableValueCollection("Contact").getTableID(MergeDocumentOrganisationFarm.ContactID))

        If MatchFound Then
            TableValueFarm.MatchUpdated = (MergeDocumentOrganisationFarm.DateModified > DateModified)
            MatchImportOrganisation(TableValueFarm.ParentID, OrganisationID)

        Else
            MatchImportOrganisation(TableValueFarm.ParentID, 0, MatchFound, "", Nothing)

        End If
    End Sub
    ''' <summary>
    ''' Entry point for a positive organisation match. It reads the local organisation row by ID and
    ''' forwards its name and DateModified. The row must exist.
    ''' </summary>
    Private Sub MatchImportOrganisation(ByVal ImportOrganisationID As Long, ByVal OrganisationID As Long)
        Dim dtblMatch As DataTable = m_dataUtil.getData("Organisation", "OrganisationID", OrganisationID)
        Dim dtrMath As DataRow = dtblMatch.Rows(0)
        MatchImportOrganisation(ImportOrganisationID, OrganisationID, True, dtrMath.Item("OrganisationName"), dtrMath.Item("DateModified"))

    End Sub
    ''' <summary>
    ''' Top of the climb. It records the result on the selected organisation entry and, on a match,
    ''' compares DateModified; there is no higher level to climb to.
    ''' </summary>
    Private Sub MatchImportOrganisation(ByVal ImportOrganisationID As Long, ByVal OrganisationID As Long, ByVal MatchFound As Boolean, ByVal OrganisationName As String, ByVal DateModified As DateTime)
        Dim TableValue As TableValue

        TableValue = m_mergeImport.TableValueCollectionOrganisation.getTableID(ImportOrganisationID)
        If TableValue.MatchFound Then Exit Sub

        TableValue.MatchFound = MatchFound
        TableValue.MatchID = OrganisationID
        TableValue.NewTableName = OrganisationName
        If MatchFound Then
            TableValue = m_mergeImport.TableValueCollectionOrganisation.getTableID(ImportOrganisationID)
            Dim organisation As MergeDocumentOrganisation = TableValue.ImportObject
            TableValue.MatchUpdated = (organisation.DateModified > DateModified)
        End If


    End Sub

End Class
