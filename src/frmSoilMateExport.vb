' Lets the user tick organisations, farms and growing seasons in a tree that loads its children on
' demand, narrow the export with season and year combos, and save the chosen data as an XML
' ExportDocument. On load, icons, combos and the root organisation nodes are filled. Expanding a
' node merges its children from the database. doExport walks the ticked nodes to build ID lists,
' then looks up recommendation and lab test group IDs per farm. populateExport then fills the
' document by recursing over its properties through reflection, with table metadata cached by
' getTableAttribute. The comma-joined ID fields must be set before populateExport runs, because it
' reads them.
Imports SoilMate.Data
Imports SoilMate.Data.Resources
Public Class frmSoilMateExport

    ''' <summary>
    ''' Holds a pair of image list indices for one node type; instances are stored in
    ''' m_explorerIconCollection, keyed by type name.
    ''' </summary>
    Private Class ExplorerIcon
        Public ImageIndex As Integer
        Public SelectedImageIndex As Integer
    End Class

    ''' <summary>
    ''' Combo item for the season and year lists. An ID of Nothing marks the "All" entry, and
    ''' ToString supplies the display text. Inside this form the bare name SeasonYear means this
    ''' class, so the data type is always written as SoilMate.Data.SeasonYear.
    ''' </summary>
    Private Class SeasonYear
        Public ID As Object
        Public Description As String
        Public Sub New(ByVal ID As Object, ByVal Description As String)
            Me.ID = ID
            Me.Description = Description
        End Sub
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    ''' <summary>
    ''' Keyed by Type.Name, such as "Farm", and read by populateTreeNodeAdd to choose a node's
    ''' images.
    ''' </summary>
    Private m_explorerIconCollection As New Hashtable
    ''' <summary>
    ''' Lists of ID strings taken from ticked organisation and farm nodes; doExport rebuilds them on
    ''' each export.
    ''' </summary>
    Private m_organisationID As ArrayList
    Private m_farmID As ArrayList
    ''' <summary>
    ''' Maps a farm's node ID string to an ArrayList of the ticked season year ID strings beneath
    ''' it.
    ''' </summary>
    Private m_seasonYearID As Hashtable
    ''' <summary>
    ''' Comma-joined IDs used inside SQL IN clauses; for example "4,9". An empty string makes
    ''' populateExport skip that table.
    ''' </summary>
    Private m_organisationIDsIn As String
    Private m_farmIDsIn As String
    Private m_recommendationIDsIn As String
    Private m_labTestGroupIDsIn As String
    Private m_exportDocument As ExportDocument
    ''' <summary>
    ''' Metadata for one table: the item type to create, the ID column passed down to child tables,
    ''' and the attribute properties to copy from columns, excluding "Specified" companions.
    ''' </summary>
    Private Class TableAttribute
        Public itemType As Type
        Public columnID As String
        Public attributeCollection As ArrayList
    End Class
    ''' <summary>
    ''' Cache of TableAttribute objects keyed by table (property) name, so each type is reflected
    ''' only once per form instance.
    ''' </summary>
    Private m_tableAttributeCollection As New Hashtable

    ''' <summary>
    ''' While this is Nothing, populateExport skips its comparison of table columns against
    ''' attribute properties.
    ''' </summary>
    Private m_missingTableColumnCollection As SortedList = Nothing
    Private m_dataUtil As New SoilMate.Data.DataUtil

    ''' <summary>
    ''' Icons must be registered before any node is added, because populateTreeNodeAdd looks them
    ''' up. The root level lists all organisations, unticked.
    ''' </summary>
    Private Sub frmSoilMateExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SoilMate
        populateIcons()
        populateCombos()
        populateTreeNodesChild(tree_Export.Nodes, New SoilMate.Data.Organisation, False)
    End Sub

    ''' <summary>
    ''' The SeasonYear icon is loaded from the resource named GrowingSeason but stored under the key
    ''' "SeasonYear", which matches the explorer type name used at lookup.
    ''' </summary>
    Private Sub populateIcons()
        populateIcon(GetType(SoilMate.Data.Organisation))
        populateIcon(GetType(SoilMate.Data.Farm))
        populateIcon(GetType(SoilMate.Data.SeasonYear), "GrowingSeason")
    End Sub

    ''' <summary>
    ''' Builds the resource name "SoilMate.&lt;Name&gt;.ico", using the type name when Name is
    ''' empty. The index is read before Add, so it equals the position the new icon takes.
    ''' Registering the same type twice would throw, because Hashtable.Add rejects duplicate keys.
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim IconNode As New ExplorerIcon
        Dim ass As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        Dim Icon As New Icon(ass.GetManifestResourceStream("SoilMate." & If(Name = "", Type.Name, Name) & ".ico"))
        IconNode.ImageIndex = imlTreeView.Images.Count
        IconNode.SelectedImageIndex = IconNode.ImageIndex
        imlTreeView.Images.Add(Icon)
        m_explorerIconCollection.Add(Type.Name, IconNode)
    End Sub

    Private Sub populateCombos()
        populateComboGrowingSeason(cboSeason, "vw_RecommendationGrowingSeasonSeason")
        populateComboGrowingSeason(cboYear, "vw_RecommendationGrowingSeasonYear")
    End Sub

    ''' <summary>
    ''' Puts "All" first so that index 0 means no filter in getRecommendationIDs, then adds one item
    ''' per row from the view, using RecommendationStatusID 2 and ID ascending as getData arguments.
    ''' If the query fails, the combo holds only "All".
    ''' </summary>
    Private Sub populateComboGrowingSeason(ByVal cbo As ComboBox, ByVal view As String)
        Dim dt As DataTable = m_dataUtil.getData(view, "RecommendationStatusID", 2L, "ID", SortSequences.Ascending)
        Dim si As New SeasonYear(Nothing, "All")
        With cbo
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(si)
            If dt Is Nothing Then
                MsgBox("Error retreiving combo information for " & view, MsgBoxStyle.Exclamation)
            Else
                For Each dr As DataRow In dt.Rows
                    si = New SeasonYear(dr("ID"), dr("Description"))
                    .Items.Add(si)
                Next
            End If
            .SelectedIndex = 0
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Clears a lone "*" placeholder child before merging. The merge reads every child's Tag, and
    ''' the placeholder has none.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)
        If parentNode Is Nothing Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        If isTreeNodePopulated(parentNode.Nodes) = False Then parentNode.Nodes.Clear()

        populateTreeNodes(parentNode)
        tree_Export.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Merges database rows into the existing children. A child whose NodeID matches a row keeps
    ''' its check state and gets the row's name as its text. New rows become children ticked like
    ''' the parent. Children with no matching row are removed. Example: children 1,2,3 and rows
    ''' 2,3,4 leave 2 and 3 renamed, add 4, and drop 1.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)
        Dim parentExplorerTreeNode As SoilMate.Data.ExplorerTreeNode = CType(parentNode.Tag, SoilMate.Data.ExplorerTreeNode)
        If parentExplorerTreeNode Is Nothing Then Exit Sub
        ' NodeChildObject is the explorer for the next level down. It is Nothing for season years,
        ' so leaves stop here.
        Dim parentExplorer As Explorer = parentExplorerTreeNode.NodeChildObject
        If parentExplorer Is Nothing Then Exit Sub
        Dim nodes As DevComponents.AdvTree.NodeCollection = parentNode.Nodes

        Dim childNode As DevComponents.AdvTree.Node
        Dim nodeID As Long
        Dim dt As DataTable = parentExplorer.getListRows(Nothing)
        If dt Is Nothing Then
            MsgBox("Unable to display tree node for object " & parentExplorerTreeNode.NodeChildObject.GetType.ToString & vbCrLf & "Error: " & parentExplorer.LastError)
        Else
            For Each dr As DataRow In dt.Rows
                nodeID = CLng(dr(parentExplorer.getColumnID))
                Dim childNodeExplorer As SoilMate.Data.ExplorerTreeNode = Nothing
                Dim matchNode As DevComponents.AdvTree.Node = Nothing
                For Each childNode In nodes
                    childNodeExplorer = CType(childNode.Tag, SoilMate.Data.ExplorerTreeNode)
                    If childNodeExplorer.NodeID = nodeID Then
                        matchNode = childNode
                        Exit For
                    End If
                Next
                If matchNode Is Nothing Then
                    ' Appending "" turns a DBNull name into an empty string.
                    populateTreeNodeAdd(nodeID, dr(parentExplorer.getColumnName) & "", nodes, parentExplorerTreeNode.NodeChildObject, parentNode.Checked)
                Else
                    matchNode.Text = dr(parentExplorer.getColumnName) & ""
                End If
            Next

            'check for deletes
            Dim i As Long
            ' Walks backwards so that RemoveAt does not shift the indices still to be visited.
            For i = nodes.Count - 1 To 0 Step -1
                Dim nodeExplorerTreeNode As SoilMate.Data.ExplorerTreeNode = CType(nodes(i).Tag, SoilMate.Data.ExplorerTreeNode)
                If nodeExplorerTreeNode Is Nothing = False Then
                    nodeID = nodeExplorerTreeNode.NodeID
                    Dim found As Boolean = False
                    For Each dr As DataRow In dt.Rows
                        If nodeID = dr(parentExplorer.getColumnID) Then
                            found = True
                            Exit For
                        End If
                    Next
                    If found = False Then
                        ' Clears the Tag before removal, so the removed node no longer holds its
                        ' ExplorerTreeNode.
                        nodes(i).Tag = Nothing
                        nodes.RemoveAt(i)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Used for the root level only. Unlike populateTreeNodes, it adds every row without matching
    ''' against existing nodes.
    ''' </summary>
    Private Sub populateTreeNodesChild(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As Explorer, ByVal checked As Boolean)
        Dim dt As DataTable = explorer.getListRows(Nothing)
        If dt Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorer.GetType.ToString & vbCrLf & "Error: " & explorer.LastError)
        Else
            For Each dr As DataRow In dt.Rows
                populateTreeNodeAdd(CLng(dr(explorer.getColumnID)), dr(explorer.getColumnName) & "", nodes, explorer, checked)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The Tag records the node's ID, the explorer that listed it, and the explorer for its
    ''' children. Organisations get Farm rows filtered by OrganisationID, farms get SeasonYear rows
    ''' filtered by FarmID, and anything else gets no children. The expand arrow is always shown, so
    ''' BeforeExpand can fire before any child exists.
    ''' </summary>
    Private Sub populateTreeNodeAdd(ByVal nodeID As Long, ByVal nodeName As String, ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As Explorer, ByVal [checked] As Boolean)
        Dim nodeExplorer As New SoilMate.Data.ExplorerTreeNode
        nodeExplorer.NodeID = nodeID
        nodeExplorer.NodeObject = explorer
        If TypeOf explorer Is Organisation Then
            nodeExplorer.NodeChildObject = New SoilMate.Data.Farm(SoilMate.Data.Farm.KeyCols.OrganisationID, nodeID)
        ElseIf TypeOf explorer Is Farm Then
            nodeExplorer.NodeChildObject = New SoilMate.Data.SeasonYear(SoilMate.Data.SeasonYear.KeyCols.FarmID, nodeID)
        Else
            nodeExplorer.NodeChildObject = Nothing
        End If

        Dim node As New DevComponents.AdvTree.Node
        node.Text = nodeName
        node.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
        node.CheckBoxVisible = True
        node.Checked = [checked]
        node.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
        node.Tag = nodeExplorer

        'get icon for node
        Dim icon As ExplorerIcon = m_explorerIconCollection(explorer.GetType.Name)
        ' Hashtable returns Nothing for a missing key, so an unregistered type falls back to the
        ' entry under the Explorer type name.
        If icon Is Nothing Then icon = m_explorerIconCollection(GetType(Explorer).Name)
        node.ImageIndex = icon.ImageIndex
        node.ImageExpandedIndex = icon.SelectedImageIndex
        nodes.Add(node)
    End Sub

    ''' <summary>
    ''' Returns False only for the placeholder pattern: exactly one child, with text "*" and no Tag.
    ''' </summary>
    Private Function isTreeNodePopulated(ByVal Nodes As DevComponents.AdvTree.NodeCollection) As Boolean
        Return Not (Nodes.Count = 1 AndAlso Nodes(0).Text = "*" AndAlso Nodes(0).Tag Is Nothing)
    End Function

    ''' <summary>
    ''' Recursively sets every node already loaded in the subtree; children not yet fetched are
    ''' unaffected.
    ''' </summary>
    Private Sub checkTreeNodes(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal [checked] As Boolean)
        If nodes Is Nothing Then Exit Sub
        For Each node As DevComponents.AdvTree.Node In nodes
            node.Checked = [checked]
            checkTreeNodes(node.Nodes, [checked])
        Next
    End Sub

    ''' <summary>
    ''' Reloads children on every expansion, so collapsing and expanding again refreshes names and
    ''' removes deleted rows.
    ''' </summary>
    Private Sub tree_Export_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Export.BeforeExpand
        Me.Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Setting Checked inside this handler raises AfterCheck again. The static flag makes those
    ''' nested calls return at once, so only the user's click cascades. Ticking a node ticks all its
    ''' loaded descendants and every ancestor. Unticking clears descendants but leaves ancestors
    ''' ticked.
    ''' </summary>
    Private Sub tree_Export_AfterCheck(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles tree_Export.AfterCheck
        Static alreadyCalled As Boolean = False
        If alreadyCalled Then Return
        alreadyCalled = True
        Me.Cursor = Cursors.WaitCursor
        checkTreeNodes(e.Cell.Parent.Nodes, e.Cell.Parent.Checked)
        If e.Cell.Parent.Checked Then
            Dim node As DevComponents.AdvTree.Node
            ' Ancestors are ticked because populateTreeIDs descends only through ticked nodes; a
            ' ticked farm under an unticked organisation would be ignored.
            node = e.Cell.Parent.Parent
            Do While node Is Nothing = False
                node.Checked = True
                node = node.Parent
            Loop
        End If
        Me.Cursor = Cursors.Default
        alreadyCalled = False
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Me.Cursor = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        checkTreeNodes(tree_Export.Nodes, True)
        tree_Export.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
        Me.Cursor = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        checkTreeNodes(tree_Export.Nodes, False)
        tree_Export.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Me.Cursor = Cursors.WaitCursor
        doExport()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Gathers IDs from the tree, resolves the child-table ID lists, and fills a new
    ''' ExportDocument. Only then does it ask for a file, so cancelling discards the built document.
    ''' </summary>
    Private Sub doExport()
        progress_bar.Maximum = 0

        'get a list of table IDs from selected nodes
        m_organisationID = New ArrayList
        m_farmID = New ArrayList
        m_seasonYearID = New Hashtable
        progress_bar.Step = 1
        ' Maximum then grows by one per organisation, recommendation and lab test group found, as
        ' a rough count for the steps taken during population.
        progress_bar.Maximum = 1000
        progress_bar.PerformStep()

        ' Starts at the root with an empty parent ID. Season years are keyed by their parent's
        ' node ID, which is a farm ID.
        populateTreeIDs(tree_Export.Nodes, "")

        ' Only organisations are counted. Ticking any farm or season also ticks its organisation,
        ' so ticked items always include one.
        If m_organisationID.Count = 0 Then
            MsgBox("No items selected to export", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' ToArray(GetType(String)) works because populateTreeIDs adds only strings; IDs 12 and 15
        ' give "12,15".
        m_organisationIDsIn = String.Join(",", CType(m_organisationID.ToArray(GetType(String)), String()))
        m_farmIDsIn = String.Join(",", CType(m_farmID.ToArray(GetType(String)), String()))

        'get ID lists for child tables
        getRecommendationIDs()
        getLabTestGroupIDs()

        'define export details
        m_exportDocument = New ExportDocument
        m_exportDocument.Version = "3"
        m_exportDocument.DateCreated = Now()

        'start populating export document
        Dim PropertyInfoNodeCollection As System.Reflection.PropertyInfo() = m_exportDocument.GetType.GetProperties

        ' Each non-attribute property of the document is a top-level table, filled with an empty
        ' parent column and a parent ID of 0.
        For Each PropertyInfoNode As System.Reflection.PropertyInfo In PropertyInfoNodeCollection
            If isAttribute(PropertyInfoNode.PropertyType) = False Then
                populateExport(m_exportDocument, PropertyInfoNode, "", 0)
            End If
        Next

        'select export file
        Dim saveFileDialog As New SaveFileDialog
        With saveFileDialog
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "SoilMate Export Format|*.xml"
            .FilterIndex = 1
            ' Opens in the folder last used, which is kept through GetSetting/SaveSetting; it
            ' defaults to My Documents.
            .InitialDirectory = GetSetting(ApplicationTitle(), "System", "SoilMateExport", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Export file selection"
        End With
        Dim dialogResult As DialogResult = saveFileDialog.ShowDialog
        ' FileName is copied before Dispose so it stays usable afterwards.
        Dim fileName As String = saveFileDialog.FileName
        saveFileDialog.Dispose()
        saveFileDialog = Nothing
        If dialogResult <> Windows.Forms.DialogResult.OK Then
            ' A DialogResult of None keeps the form open after a cancel, so the user can change
            ' the selection or try again.
            Me.DialogResult = Windows.Forms.DialogResult.None

        Else
            'output export to file
            Call SaveSetting(ApplicationTitle(), "System", "SoilMateExport", System.IO.Path.GetDirectoryName(fileName))
            Dim fs As System.IO.FileStream = Nothing
            Try
                ' FileMode.Create truncates an existing file; the dialog has already confirmed any
                ' overwrite.
                fs = New System.IO.FileStream(fileName, IO.FileMode.Create)
                Dim xmlSerializer As New Xml.Serialization.XmlSerializer(m_exportDocument.GetType())
                xmlSerializer.Serialize(fs, m_exportDocument)
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As Exception
                MsgBox("Error saving SoilMate export to file " & fileName & vbCrLf & "Error: " & ex.Message)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            Finally
                ' Runs after the Catch block's Exit Sub too, so the stream is closed on every
                ' path.
                If fs Is Nothing = False Then fs.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Recursively collects IDs from ticked nodes. Before descending, populateTreeNode loads each
    ''' ticked node's children from the database, so branches never expanded still count. New
    ''' children take the parent's ticked state. Example: ticking organisation 5 and exporting at
    ''' once loads its farms ticked, then each farm's season years, stored under that farm's ID.
    ''' </summary>
    Private Sub populateTreeIDs(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection, ByVal ParentNodeID As String)
        Dim seasonYearID As New ArrayList()
        Dim seasonYearParentID As New ArrayList

        For Each Node As DevComponents.AdvTree.Node In NodeCollection
            If Node.Checked Then

                Dim nodeIDExplorer As SoilMate.Data.ExplorerTreeNode = CType(Node.Tag, SoilMate.Data.ExplorerTreeNode)

                Dim nodeID As String = nodeIDExplorer.NodeID.ToString

                If TypeOf nodeIDExplorer.NodeObject Is Organisation Then
                    m_organisationID.Add(nodeID)
                    ' One progress unit per ticked organisation.
                    progress_bar.Maximum += 1
                ElseIf TypeOf nodeIDExplorer.NodeObject Is Farm Then
                    m_farmID.Add(nodeID)
                ElseIf TypeOf nodeIDExplorer.NodeObject Is SoilMate.Data.SeasonYear Then
                    seasonYearID.Add(nodeID)
                End If

                populateTreeNode(Node)
                populateTreeIDs(Node.Nodes, nodeID)

            End If
        Next

        ' Keyed by ParentNodeID. Hashtable.Add throws if the same parent ID is added twice.
        If seasonYearID.Count > 0 Then m_seasonYearID.Add(ParentNodeID, seasonYearID)
        'the root of the SeasonYear ID's is tied to the farm this season year belongs to
    End Sub

    ''' <summary>
    ''' Runs one query per farm, limited to that farm's ticked season years and to any season or
    ''' year picked in the combos. Example: farm 7 with seasons 3 and 9 and no combo filter queries
    ''' "... RecommendationStatusID = 2 AND FarmID = 7 AND SeasonYearID IN (3,9)". IDs from all
    ''' farms are appended with a comma between them. If no season years were ticked, the list stays
    ''' empty and the Recommendation table is skipped.
    ''' </summary>
    Private Sub getRecommendationIDs()
        Dim dt As DataTable
        Dim attached As String = ""
        Dim sql As String
        m_recommendationIDsIn = ""
        sql = "SELECT RecommendationID FROM vw_Recommendation_List WHERE RecommendationStatusID = 2"
        If cboSeason.SelectedIndex > 0 Then
            sql = sql & " AND SeasonID = " & cboSeason.SelectedItem.ID
        End If
        If cboYear.SelectedIndex > 0 Then
            sql = sql & " AND GrowingYear = " & cboYear.SelectedItem.ID
        End If

        'create driver statement
        Dim enumValue As IDictionaryEnumerator = m_seasonYearID.GetEnumerator()
        Dim dictionaryEntry1 As DictionaryEntry
        Dim dictionaryEntry2 As DictionaryEntry
        Dim seasonYearIDsIn As String
        Do While enumValue.MoveNext()
            dictionaryEntry1 = DirectCast(enumValue.Current, DictionaryEntry)
            ' Season year IDs are strings, so the join yields plain numbers for the IN clause.
            seasonYearIDsIn = String.Join(",", CType(DirectCast(dictionaryEntry1.Value, ArrayList).ToArray(GetType(String)), String()))
            dt = m_dataUtil.getData(sql & " AND FarmID = " & dictionaryEntry1.Key & " AND SeasonYearID IN (" & seasonYearIDsIn & ")")
            If dt Is Nothing Then
                MsgBox("Error reading table vw_Recommendation_List to populate." & vbCrLf & "Error: " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
            Else
                For Each dr As DataRow In dt.Rows
                    m_recommendationIDsIn = m_recommendationIDsIn & attached & dr("RecommendationID")
                    attached = ","
                    progress_bar.Maximum += 1
                Next
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Builds the lab test group list the same way as getRecommendationIDs, but without the status,
    ''' season or year filters.
    ''' </summary>
    Private Sub getLabTestGroupIDs()
        Dim dt As DataTable
        Dim attached As String = ""
        m_labTestGroupIDsIn = ""

        'create driver statement
        Dim enumValue As IDictionaryEnumerator = m_seasonYearID.GetEnumerator()
        Dim dictionaryEntry1 As DictionaryEntry
        Dim dictionaryEntry2 As DictionaryEntry
        Dim seasonYearIDsIn As String
        Do While enumValue.MoveNext()
            dictionaryEntry1 = DirectCast(enumValue.Current, DictionaryEntry)
            seasonYearIDsIn = ""
            seasonYearIDsIn = String.Join(",", CType(DirectCast(dictionaryEntry1.Value, ArrayList).ToArray(GetType(String)), String()))
            dt = m_dataUtil.getData("SELECT LabTestGroupID FROM vw_LabTestGroup_List WHERE FarmID = " & dictionaryEntry1.Key & " AND SeasonYearID IN (" & seasonYearIDsIn & ")")
            If dt Is Nothing Then
                MsgBox("Error reading table vw_LabTestGroup_List to populate." & vbCrLf & "Error: " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
            Else
                For Each dr As DataRow In dt.Rows
                    m_labTestGroupIDsIn = m_labTestGroupIDsIn & attached & dr("LabTestGroupID")
                    attached = ","
                    progress_bar.Maximum += 1
                Next
            End If
        Loop
        ' Adds a single step only while the bar's value is at most 40.
        If progress_bar.Value <= 40 Then progress_bar.PerformStep()
    End Sub

    Private Sub populateExport(ByVal ParentObject As Object, ByVal PropertyInfoNode As System.Reflection.PropertyInfo, ByVal ParentColumn As String, ByVal ParentColumnID As Long)
        Dim Table As String = PropertyInfoNode.Name
        Dim tableAttribute As TableAttribute = getTableAttribute(Table, PropertyInfoNode)
        Dim Items As Object = Nothing
        Dim ParentColumnIDValue As Long

        Dim dt As DataTable
        Dim progress_bar_max As Integer = progress_bar.Maximum

        Select Case Table
            Case "FPD_BlendNutrient"
                Dim procName As String = "sp_BlendAnalysisNutrient_Select"
                Dim spParameters(0) As SqlClient.SqlParameter
                spParameters(0) = New SqlClient.SqlParameter("@BlendID", ParentColumnID)
                dt = m_dataUtil.GetDataSP(procName, spParameters)

            Case "Organisation"
                dt = m_dataUtil.getData(Table, "*", "OrganisationID IN (" & m_organisationIDsIn & ")", tableAttribute.columnID, SortSequences.Ascending, False)

            Case "Farm"
                If m_farmIDsIn = "" Then Exit Sub
                dt = m_dataUtil.getData(Table, "*", ParentColumn & " = " & CStr(ParentColumnID) & " AND FarmID IN (" & m_farmIDsIn & ")", tableAttribute.columnID, SortSequences.Ascending, False)

            Case "Recommendation"
                If m_recommendationIDsIn = "" Then Exit Sub
                dt = m_dataUtil.getData(Table, "*", "RecommendationID IN (" & m_recommendationIDsIn & ")", tableAttribute.columnID, SortSequences.Ascending, False)

            Case "LabTestGroup"
                If m_labTestGroupIDsIn = "" Then Exit Sub
                dt = m_dataUtil.getData(Table, "*", "LabTestGroupID IN (" & m_labTestGroupIDsIn & ")", tableAttribute.columnID, SortSequences.Ascending, False)

            Case Else
                dt = m_dataUtil.getData(Table, ParentColumn, ParentColumnID, tableAttribute.columnID, SortSequences.Ascending)

        End Select

        If dt Is Nothing Then
            MsgBox("Error reading table " & Table & " to populate." & vbCrLf & "Error: " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Records, as "Table - Column", each returned column that has no matching attribute,
        ' ignoring the versioning columns listed below.
        If Not m_missingTableColumnCollection Is Nothing Then
            For Each dc As DataColumn In dt.Columns
                Select Case dc.ColumnName
                    Case "UpdateVer", "DateCreated", "DateModified", "UniqueRefGlobal", "UniqueRefLocal"
                        'SIP versioning stuff not in Export profile

                    Case Else
                        Dim foundColumnInAttribute As Boolean = False
                        For Each attributeNode As Reflection.PropertyInfo In tableAttribute.attributeCollection
                            If attributeNode.Name = dc.ColumnName Then
                                foundColumnInAttribute = True
                                Exit For
                            End If
                        Next
                        If foundColumnInAttribute = False Then
                            Dim key As String = Table & " - " & dc.ColumnName
                            If m_missingTableColumnCollection.ContainsKey(key) = False Then m_missingTableColumnCollection.Add(key, Nothing)
                        End If
                End Select
            Next
        End If

        ' With no rows the property is left unset, so the serializer omits it.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        ' An array property gets an array sized to the row count before it is filled. A
        ' single-valued property takes only the first row; see the Exit For at the loop's end.
        If PropertyInfoNode.PropertyType.IsArray Then
            Items = Array.CreateInstance(tableAttribute.itemType, dt.Rows.Count)
            PropertyInfoNode.SetValue(ParentObject, Items, Nothing)
        End If

        Dim i As Integer = 0
        For Each dr As DataRow In dt.Rows

            'set item values
            Dim Item As Object = Activator.CreateInstance(tableAttribute.itemType)

            If Items Is Nothing Then
                PropertyInfoNode.SetValue(ParentObject, Item, Nothing)
            Else
                Items(i) = Item
                i += 1
            End If

            'attributes
            For Each attributePropertyInfo As System.Reflection.PropertyInfo In tableAttribute.attributeCollection
                Dim [set] As Boolean = True
                Dim arg As Boolean = True

                Dim valueSpecifiedPropertyInfo As System.Reflection.PropertyInfo = Nothing

                'only increment the progress bar on the top level columns otherwise we go too
                'slow with simulated progress counts
                If Table = "Organisation" Or Table = "Recommendation" Or Table = "LabTestGroup" Or Table = "FPD_BlendNutrient" Then progress_bar.PerformStep()

                ' Non-string attributes may have a companion boolean "<Name>Specified", which
                ' XmlSerializer checks to decide whether to write the value.
                If attributePropertyInfo.PropertyType Is GetType(System.String) = False Then
                    valueSpecifiedPropertyInfo = tableAttribute.itemType.GetProperty(attributePropertyInfo.Name & "Specified")
                End If

                Dim value As Object
                Try
                    value = dr(attributePropertyInfo.Name)
                Catch ex As Exception
                    [set] = False
                    value = Nothing
                    Call MsgBox("Value for " & attributePropertyInfo.Name & " for table " & Table & " is not a valid column")
                End Try
                ' The row's ID column value becomes the parent ID passed to this item's child
                ' tables.
                If attributePropertyInfo.Name = tableAttribute.columnID Then
                    If value & "" = "" Then
                        Call MsgBox("ID Column is null " & tableAttribute.columnID)
                    Else
                        ParentColumnIDValue = CType(value, Long)
                    End If
                End If
                ' A DBNull becomes Nothing, and its Specified flag is set False, so the serializer
                ' leaves the value out.
                If value Is DBNull.Value Then
                    value = Nothing
                    If valueSpecifiedPropertyInfo Is Nothing = False Then arg = False
                End If

                If arg = False Then
                    If valueSpecifiedPropertyInfo Is Nothing Then
                        Call MsgBox("Specified value for " & attributePropertyInfo.Name & " for table " & Table & " is missing")
                    End If
                End If

                If value Is Nothing = False AndAlso value.GetType Is GetType(System.String) Then
                    ' RTF text has null characters removed, because XML cannot carry character 0
                    ' and serialization would fail on it.
                    If value.StartsWith("{\rtf1\") Then
                        value = Replace(CStr(value), Chr(0), "") 'remove any null characters from rtf strings
                    End If
                End If

                ' The Specified flag is set first, then the value; for non-null values the flag is
                ' True.
                If valueSpecifiedPropertyInfo Is Nothing = False Then valueSpecifiedPropertyInfo.SetValue(Item, arg, Nothing)
                attributePropertyInfo.SetValue(Item, value, Nothing)

            Next

            'child tables
            Dim childPropertyInfoNodeCollection As Reflection.PropertyInfo() = tableAttribute.itemType.GetProperties
            ' Child-table properties are filled through recursion, with this table's ID column as
            ' the filter column and this row's ID as its value.
            For Each childPropertyInfoNode As System.Reflection.PropertyInfo In childPropertyInfoNodeCollection
                If isAttribute(childPropertyInfoNode.PropertyType) = False Then
                    If tableAttribute.columnID Is Nothing Then
                        MsgBox("ID Field for table " & Table & " is missing")
                    Else
                        populateExport(Item, childPropertyInfoNode, tableAttribute.columnID, ParentColumnIDValue)
                    End If
                End If
            Next

            ' Single-valued properties stop after the first row.
            If Items Is Nothing Then Exit For
        Next


    End Sub

    ''' <summary>
    ''' Returns the cached entry, or reflects over the item type. For arrays the trailing "[]" is
    ''' cut from the type's FullName. A "&lt;Name&gt;Specified" property that directly follows its
    ''' attribute is skipped. Example: BlendID, Amount, AmountSpecified, Name yields BlendID,
    ''' Amount, Name. The first Int32 property ending in "ID" is taken as the ID column, but only if
    ''' the type has child tables.
    ''' </summary>
    Private Function getTableAttribute(ByVal Table As String, ByVal propertyInfoNode As System.Reflection.PropertyInfo) As TableAttribute
        Dim itemType As Type
        Dim columnID As String = Nothing
        Dim attributeCollection As New ArrayList

        Dim tableAttribute As TableAttribute = m_tableAttributeCollection(Table)
        If tableAttribute Is Nothing Then

            If propertyInfoNode.PropertyType.IsArray Then
                ' Type.GetType with a name that is not assembly-qualified searches the calling
                ' assembly and mscorlib only.
                itemType = Type.GetType(propertyInfoNode.PropertyType.FullName.Substring(0, propertyInfoNode.PropertyType.FullName.Length - 2))
            Else
                itemType = Type.GetType(propertyInfoNode.PropertyType.FullName)
            End If

            Dim lastNonSpecifiedPropertyInfo As String = ""
            Dim hasChildren As Boolean = False

            Dim childPropertyInfoNodeCollection As System.Reflection.PropertyInfo() = itemType.GetProperties

            For Each attributePropertyInfoNode As System.Reflection.PropertyInfo In childPropertyInfoNodeCollection
                If isAttribute(attributePropertyInfoNode.PropertyType) Then
                    If lastNonSpecifiedPropertyInfo <> attributePropertyInfoNode.Name() Then
                        attributeCollection.Add(attributePropertyInfoNode)
                        lastNonSpecifiedPropertyInfo = attributePropertyInfoNode.Name & "Specified"
                    Else
                        lastNonSpecifiedPropertyInfo = ""
                    End If
                    If attributePropertyInfoNode.PropertyType Is GetType(Int32) Then
                        If columnID Is Nothing Then
                            If attributePropertyInfoNode.Name.EndsWith("ID") Then
                                columnID = attributePropertyInfoNode.Name
                            End If
                        End If
                    End If
                Else
                    hasChildren = True
                End If
            Next

            ' Leaf tables need no ID column, since nothing below them is filtered by it.
            If hasChildren = False Then
                columnID = Nothing
            End If

            tableAttribute = New TableAttribute
            tableAttribute.itemType = itemType
            tableAttribute.attributeCollection = attributeCollection
            tableAttribute.columnID = columnID
            m_tableAttributeCollection.Add(Table, tableAttribute)
        End If
        Return tableAttribute
    End Function

    ''' <summary>
    ''' Types whose names start with "ExportDocument", including arrays of them, are child tables;
    ''' every other type is treated as a column value.
    ''' </summary>
    Private Function isAttribute(ByVal Type As Type) As Boolean
        If Type.Name.StartsWith("ExportDocument") Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
