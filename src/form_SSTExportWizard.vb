' Lets the user tick organisations, farms, paddocks and lab test groups in a tree that loads as it
' is used, then review the matching lab tests in a grid where each sample can get a
' recommendation, and finally write them to a zip file through SSTExporter. The tree starts with
' organisation rows, and each node's Tag holds an ExplorerTreeNode. The NodeChildObject of that
' ExplorerTreeNode queries the next level down when the node is expanded or when a ticked node is
' walked. Pressing Next on the selection page turns the ticked nodes into ID lists and fills
' grdSamples from the chosen lab test groups. Finishing reads grdSamples back, parses each chosen
' recommendation ID out of its text and hands the rows to the exporter.
Imports SoilMate.Data.DataUtil
Imports C1.Win.C1FlexGrid
Public Class form_SSTExportWizard
    ''' <summary>
    ''' These ID lists are rebuilt from scratch on each Next click of the selection page; the lab
    ''' test list receives the IDs of LabTestGroup nodes, and the sample query later matches them
    ''' against LabTests.LabTestGroupID.
    ''' </summary>
    Dim m_organisationIDCollection As List(Of Integer)
    Dim m_farmIDCollection As List(Of Integer)
    Dim m_paddockIDCollection As List(Of Integer)
    Dim m_labTestIDCollection As List(Of Integer)
    Private m_htEvaluationPlant As New Hashtable
    ''' <summary>
    ''' Maps an explorer Type.Name to its ExplorerIcon; Hashtable.Add throws on a repeated key, so
    ''' each type may be registered only once.
    ''' </summary>
    Private m_explorerIconCollection As New Hashtable
    Dim m_dataUtil As New SoilMate.Data.DataUtil
    Private m_nExcelVersion As Integer = 0

    ''' <summary>
    ''' Holds the image list positions used for a node in its normal and expanded state;
    ''' populateIcon sets both to the same index.
    ''' </summary>
    Private Class ExplorerIcon
        Public ImageIndex As Integer
        Public SelectedImageIndex As Integer
    End Class
    Private Enum OutputModes
        byOrganisation
        byFarm
        byPaddock
    End Enum
    ''' <summary>
    ''' Both column enums list the same columns in the same order; OutputCols numbers them from 1
    ''' and OutputColsC1 from 0, e.g. Farm is 2 in one and 1 in the other.
    ''' </summary>
    Private Enum OutputCols
        TradingName = 1
        Farm = 2
        Paddock = 3
        LabTest = 4
        SampleBarcode = 5
        Year = 6
        Season = 7
        SampleDate = 8
        Depth = 9
        Analyte = 10
    End Enum
    Private Enum OutputColsC1
        TradingName = 0
        Farm = 1
        Paddock = 2
        LabTest = 3
        SampleBarcode = 4
        Year = 5
        Season = 6
        SampleDate = 7
        Depth = 8
        Analyte = 9
    End Enum

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Icon = My.Resources.SoilMate
    End Sub

    Private Sub form_SSTExportWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Icons must be registered before any node is added, because populateTreeNodeAdd looks up
        ' each node's icon in m_explorerIconCollection.
        populateIcons()
        ' Seeds the top level with every organisation row, unticked; deeper levels load on expand
        ' or when a ticked node is walked.
        populateTreeNodesChild(tree_Export.Nodes, New SoilMate.Data.Organisation, False)
    End Sub

    Private Sub populateIcons()
        populateIcon(GetType(Data.Organisation))
        populateIcon(GetType(Data.Farm))
        populateIcon(GetType(Data.Paddock))
        populateIcon(GetType(Data.LabTestGroup))
    End Sub

    ''' <summary>
    ''' Loads an embedded .ico named after the type (or the given name) and records where it lands
    ''' in imagelist_TreeView, e.g. Data.Farm reads the resource "SoilMate.Farm.ico".
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim newExplorerIcon As New ExplorerIcon
        Dim thisAssembly As System.Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        Dim iconName As String = Name
        If iconName = "" Then iconName = Type.Name
        ' A name of "labtest" in any letter case is redirected to the LabTestGroup icon resource.
        If iconName.ToLower = "labtest" Then iconName = "LabTestGroup"
        Dim icon As New Icon(thisAssembly.GetManifestResourceStream("SoilMate." & iconName & ".ico"))

        ' Images.Count is read before Add, so it equals the index the new icon receives; with
        ' three icons already loaded, the new one gets index 3.
        newExplorerIcon.ImageIndex = imagelist_TreeView.Images.Count
        newExplorerIcon.SelectedImageIndex = newExplorerIcon.ImageIndex
        imagelist_TreeView.Images.Add(icon)
        m_explorerIconCollection.Add(Type.Name, newExplorerIcon)
    End Sub

    ''' <summary>
    ''' Loads or refreshes the children of one node under a wait cursor, with tree layout suspended
    ''' while nodes change.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As DevComponents.AdvTree.Node)
        If parentNode Is Nothing Then Exit Sub
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        ' A lone child with text "*" and no Tag counts as an unloaded placeholder and is cleared,
        ' so the placeholder is never matched against real IDs.
        If isTreeNodePopulated(parentNode.Nodes) = False Then parentNode.Nodes.Clear()
        populateTreeNodes(parentNode)
        tree_Export.ResumeLayout()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Merges the node's child rows into its existing children: rows whose ID is already present
    ''' only get their text updated, new IDs get a node, and children whose ID is no longer in the
    ''' rows are removed.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As DevComponents.AdvTree.Node)
        Dim parentExplorerTreeNode As Data.ExplorerTreeNode = CType(parentNode.Tag, Data.ExplorerTreeNode)
        If parentExplorerTreeNode Is Nothing Then Exit Sub
        Dim explorer As Data.Explorer = parentExplorerTreeNode.NodeChildObject
        If explorer Is Nothing Then Exit Sub
        Dim childNodes As DevComponents.AdvTree.NodeCollection = parentNode.Nodes
        Dim nodeID As Long
        Dim childDataTable As DataTable = explorer.getListRows

        If childDataTable Is Nothing Then
            MsgBox("Unable to display tree node for object " & parentExplorerTreeNode.NodeChildObject.GetType().ToString & vbCrLf & "Error: " & explorer.LastError)
        Else
            For Each newChildDataRow As DataRow In childDataTable.Rows
                ' The row's ID column, named by the child explorer, is what links a DataRow to an
                ' ExplorerTreeNode.NodeID in both the matching and removal passes.
                nodeID = newChildDataRow(explorer.getColumnID)
                'check to see if this node is populated
                Dim newChildNodeExisting As DevComponents.AdvTree.Node = Nothing
                ' A linear search per row over the current children finds a node already built for
                ' this ID, so a refresh does not add duplicates.
                For Each childNode As DevComponents.AdvTree.Node In childNodes
                    Dim explorerTreeNode As Data.ExplorerTreeNode = CType(childNode.Tag, Data.ExplorerTreeNode)
                    If explorerTreeNode.NodeID = nodeID Then
                        newChildNodeExisting = childNode
                        Exit For
                    End If
                Next
                ' add the node only if it wasn't found before
                If newChildNodeExisting Is Nothing Then
                    ' populate each tree node
                    If explorer.getColumnName.ToString.ToLower = "reportref" Then

                        Dim dlSample As Linq.LabTestPrelogged
                        Dim sDescr As String = ""
                        Dim oDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
                        ' Finds the prelogged sample whose barcode equals this row's reportref;
                        ' when none is found, the text keeps the generic " sample taken on ".
                        dlSample = (From x In oDB.LabTestPreloggeds _
                                    Where x.Barcode = newChildDataRow("reportref").ToString() _
                                        Select x).FirstOrDefault
                        Dim sSample As String = " sample taken on "
                        If dlSample IsNot Nothing Then

                            Dim nTestTypeID As Integer = (From x In oDB.TestTypes _
                                                    Where x.TestTypeID = dlSample.LabTest.TestTypeID _
                                                        Select x.Ref_SampleType.SampleTypeID).FirstOrDefault

                            If nTestTypeID.ToString = "" Then
                                nTestTypeID = (From x In oDB.TestTypes _
                                                    Where x.TestTypeID = dlSample.TestTypeID _
                                                        Select x.Ref_SampleType.SampleTypeID).FirstOrDefault
                            End If
                            ' The sample type ID picks the wording; for type 1, having a parent
                            ' prelogged sample makes it a DEEP soil sample, otherwise SURFACE.
                            ' Other values keep the generic text.
                            Select Case nTestTypeID.ToString
                                Case "1"
                                    If dlSample.ParentLabTestPreloggedID IsNot Nothing Then
                                        sSample = " DEEP soil sample taken on "
                                    Else
                                        sSample = " SURFACE soil sample taken on "
                                    End If
                                Case "2" 'Prelog Leaf Tissue sample 
                                    sSample = " PLANT TISSUE sample taken on"
                                Case "3" 'Prelog Petiole Testsample
                                    sSample = " PLANT SAP sample taken on"
                                Case "4" 'Standalone water sample
                                    sSample = " WATER sample taken on"
                            End Select
                        End If
                        ' For example, reportref "B1" of sample type 1 with no parent gives "B1
                        ' SURFACE soil sample taken on " followed by the sampledate formatted as
                        ' day, three-letter month and four-digit year.
                        sDescr = newChildDataRow("reportref") & sSample & Format(newChildDataRow.Item("sampledate"), "dd-MMM-yyyy")
                        ' New children take the parent's tick state, so expanding a ticked node
                        ' yields ticked children.
                        populateTreeNodeAdd(nodeID, sDescr & "", childNodes, parentExplorerTreeNode.NodeChildObject, parentNode.Checked)
                    Else
                        populateTreeNodeAdd(nodeID, newChildDataRow(explorer.getColumnName) & "", childNodes, parentExplorerTreeNode.NodeChildObject, parentNode.Checked)
                    End If
                Else
                    ' An existing node is renamed from the explorer's name column directly.
                    newChildNodeExisting.Text = newChildDataRow(explorer.getColumnName) & ""
                End If
            Next

            ' take away nodes that don't exist
            For nodeNum As Long = childNodes.Count - 1 To 0 Step -1
                ' Indexes run from the end, so RemoveAt does not shift children that are still to
                ' be visited; children with no Tag are left in place.
                Dim explorerTreeNode As Data.ExplorerTreeNode = CType(childNodes(nodeNum).Tag, Data.ExplorerTreeNode)
                If explorerTreeNode IsNot Nothing Then
                    nodeID = explorerTreeNode.NodeID
                    Dim Add As Boolean = False
                    For Each childDataRow As DataRow In childDataTable.Rows
                        If nodeID = childDataRow(explorer.getColumnID) Then
                            Add = True
                            Exit For
                        End If
                    Next
                    ' The Tag is cleared before removal, so the removed node no longer holds its
                    ' ExplorerTreeNode.
                    If Add = False Then
                        childNodes(nodeNum).Tag = Nothing
                        childNodes.RemoveAt(nodeNum)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds one node per row of the explorer's list to the given collection, with no merge; it is
    ''' used only to fill the empty top level on load.
    ''' </summary>
    Private Sub populateTreeNodesChild(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As SoilMate.Data.Explorer, ByVal [checked] As Boolean)
        ' used by organisation level to populate the farm level
        Dim childDataTable As DataTable = explorer.getListRows
        If childDataTable Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorer.GetType().ToString & vbCrLf & "Error: " & explorer.LastError)
        Else
            For Each myChildDataRow As DataRow In childDataTable.Rows
                Dim nodeID As Long = myChildDataRow(explorer.getColumnID)
                populateTreeNodeAdd(nodeID, myChildDataRow(explorer.getColumnName()), nodes, explorer, [checked])
            Next
        End If
    End Sub

    ''' <summary>
    ''' Wraps an ID in an ExplorerTreeNode and builds a tickable tree node for it. NodeObject is the
    ''' explorer that produced the row, and NodeChildObject is the query for the next level filtered
    ''' by this ID.
    ''' </summary>
    Private Sub populateTreeNodeAdd(ByVal nodeID As Long, ByVal nodeName As String, ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As SoilMate.Data.Explorer, ByVal [checked] As Boolean)
        ' add the node only if it wasn't found before
        Dim explorerObject As New Data.ExplorerTreeNode
        explorerObject.NodeID = nodeID
        explorerObject.NodeObject = explorer

        ' The hierarchy is Organisation → Farm → Paddock → LabTestGroup; a LabTestGroup node gets
        ' no child explorer, so populateTreeNodes exits early when it is expanded.
        If TypeOf explorer Is Data.Organisation Then
            explorerObject.NodeChildObject = New Data.Farm(Data.Farm.KeyCols.OrganisationID, nodeID)
        ElseIf TypeOf explorer Is Data.Farm Then
            explorerObject.NodeChildObject = New Data.Paddock(Data.Paddock.KeyCols.FarmID, nodeID)
        ElseIf TypeOf explorer Is Data.Paddock Then
            explorerObject.NodeChildObject = New Data.LabTestGroup(Data.LabTestGroup.KeyCols.PaddockID, nodeID)
        Else
            explorerObject.NodeChildObject = Nothing
        End If
        Dim newChildNode As New DevComponents.AdvTree.Node()
        newChildNode.Text = nodeName
        newChildNode.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
        newChildNode.CheckBoxVisible = True
        newChildNode.Checked = [checked]
        ' The expand arrow is shown even while the node has no children, so the user can trigger
        ' BeforeExpand and the lazy load.
        newChildNode.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
        newChildNode.Tag = explorerObject
        ' A Hashtable returns Nothing for a missing key, which makes the lookup fall back to the
        ' icon stored under the Explorer type name.
        Dim explorerIcon As ExplorerIcon = m_explorerIconCollection(explorer.GetType().Name)
        If explorerIcon Is Nothing Then explorerIcon = m_explorerIconCollection(GetType(Data.Explorer).Name)
        newChildNode.ImageIndex = explorerIcon.ImageIndex
        newChildNode.ImageExpandedIndex = explorerIcon.SelectedImageIndex
        nodes.Add(newChildNode)
    End Sub

    ''' <summary>
    ''' Returns False only for the single "*" placeholder with no Tag; an empty collection counts as
    ''' populated.
    ''' </summary>
    Private Function isTreeNodePopulated(ByVal Nodes As DevComponents.AdvTree.NodeCollection) As Boolean
        If (Nodes.Count = 1 AndAlso Nodes(0).Text = "*" AndAlso Nodes(0).Tag Is Nothing) Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Recursively sets the tick on every node in the collection and on all of its loaded
    ''' descendants.
    ''' </summary>
    Private Sub checkTreeNodes(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal [checked] As Boolean)
        If nodes Is Nothing Then Exit Sub
        For Each node As DevComponents.AdvTree.Node In nodes
            node.Checked = [checked]
            checkTreeNodes(node.Nodes, [checked])
        Next
    End Sub

    Private Sub tree_Export_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Export.BeforeExpand
        Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Cursor = Cursors.Default
    End Sub

    Private Sub tree_Export_AfterCheck(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles tree_Export.AfterCheck
        ' The Static flag keeps its value across calls; setting Checked below raises AfterCheck
        ' again, and the flag turns those nested events into no-ops so the cascade does not
        ' recurse.
        Static SkipEvents As Boolean = False
        If SkipEvents = True Then Exit Sub
        SkipEvents = True
        Me.Cursor = Cursors.WaitCursor
        ' check all nodes
        checkTreeNodes(e.Cell.Parent.Nodes, e.Cell.Parent.Checked)

        ' check all parent nodes as well
        If e.Cell.Parent.Checked Then
            ' Ticking a node also ticks every ancestor up to the root. Unticking only clears
            ' descendants and leaves ancestors ticked.
            Dim parentNode As DevComponents.AdvTree.Node = e.Cell.Parent.Parent
            While parentNode IsNot Nothing
                parentNode.Checked = True
                parentNode = parentNode.Parent
            End While
        End If
        Me.Cursor = Cursors.Default
        SkipEvents = False
    End Sub

    Private Sub button_ItemsSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_ItemsSelectAll.Click
        Cursor = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        ' Only nodes already loaded are ticked; children loaded later inherit the tick from their
        ' parent.
        checkTreeNodes(tree_Export.Nodes, True)
        tree_Export.ResumeLayout()
        Cursor = Cursors.Default
    End Sub

    Private Sub button_ItemsClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ItemsClearAll.Click
        Cursor = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        checkTreeNodes(tree_Export.Nodes, False)
        tree_Export.ResumeLayout()
        Cursor = Cursors.Default
    End Sub

    Private Sub page_SelectItems_NextButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectItems.NextButtonClick
        Cursor = Cursors.WaitCursor
        Try
            ' Fresh lists make a Back-then-Next sequence reflect the current ticks rather than
            ' adding to earlier ones.
            m_organisationIDCollection = New List(Of Integer)
            m_farmIDCollection = New List(Of Integer)
            m_paddockIDCollection = New List(Of Integer)
            m_labTestIDCollection = New List(Of Integer)
            populateTreeIDs(tree_Export.Nodes)
            ' At least one ticked paddock is required. Cancelling the event keeps the wizard on
            ' the selection page.
            If m_paddockIDCollection.Count = 0 Then
                MessageBox.Show("No items selected for SST Export!", modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
                Exit Sub
            End If

            ' reset the datalist of samples as the selection has changed
            list_ReviewTests.Items.Clear()

            Dim oDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
            ' Pulls every lab test in the ticked lab test groups, with the organisation, farm and
            ' paddock names reached through its paddock section and management zone.
            Dim Samples = (From x In oDB.LabTests _
                           Where m_labTestIDCollection.Contains(x.LabTestGroupID) _
                            Select x.LabTestID, _
                            x.PaddockSection.ManagementZone.Paddock.Farm.Organisation.OrganisationName, _
                            x.PaddockSection.ManagementZone.Paddock.Farm.FarmName, _
                            x.PaddockSection.ManagementZone.Paddock.PaddockName, _
                            x.SampleDate, _
                            x.Barcode).ToList()
            ' One row per sample plus one fixed header row; filling starts at Rows.Fixed, so with
            ' one fixed row the first sample goes to row 1.
            grdSamples.Rows.Count = Samples.Count + 1
            Dim FarmRow As Integer = grdSamples.Rows.Fixed
            For Each Sample In Samples
                ' do each lab test
                grdSamples.Rows(FarmRow)("labtestid") = Sample.LabTestID
                grdSamples.Rows(FarmRow)("tradingName") = Sample.OrganisationName
                grdSamples.Rows(FarmRow)("farm") = Sample.FarmName
                grdSamples.Rows(FarmRow)("paddock") = Sample.PaddockName
                grdSamples.Rows(FarmRow)("barcode") = Sample.Barcode
                grdSamples.Rows(FarmRow)("sampleDate") = Sample.SampleDate

                'recoevaluation
                Dim listRecommendationEvaluation = (From x In oDB.RecommendationEvaluations _
                            Where x.LabTestID = Sample.LabTestID _
                                Order By x.Evaluation.EvaluationName _
                                    Select x.RecommendationEvaluationID, _
                                    EvaluationName = String.Concat(x.Evaluation.EvaluationName, "{", x.RecommendationEvaluationID.ToString, "}")).ToList()

                Dim RecommendationWithIDs As String = ""
                For Each row In listRecommendationEvaluation
                    RecommendationWithIDs = String.Concat(RecommendationWithIDs, "|", row.EvaluationName)
                Next
                ' Each row's cell in column 7 gets its own drop-down of that lab test's
                ' evaluations. Entries look like "Name{ID}" and each is preceded by "|", e.g. IDs
                ' 12 and 15 give "|A{12}|B{15}", and the braces are parsed again on finish.
                grdSamples.GetCellRange(FarmRow, 7).StyleNew.ComboList = RecommendationWithIDs

                FarmRow += 1
            Next
            oDB = Nothing

        Catch ex As Exception
            ' Any failure while building the grid keeps the wizard on the current page, with no
            ' message shown.
            e.Cancel = True
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub button_GrowingSeasonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        setListCheck(list_ReviewTests, True)
    End Sub

    Private Sub button_GrowingSeasonClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        setListCheck(list_ReviewTests, False)
    End Sub

    ''' <summary>
    ''' Walks only ticked nodes and files each ID by the type of its NodeObject. An unticked node's
    ''' subtree is skipped even if some of its descendants are ticked.
    ''' </summary>
    Private Sub populateTreeIDs(ByVal NodeCollection As DevComponents.AdvTree.NodeCollection)
        Dim parentExplorerTreeNode As Data.ExplorerTreeNode
        For Each Node As DevComponents.AdvTree.Node In NodeCollection
            If Node.Checked Then
                parentExplorerTreeNode = CType(Node.Tag, Data.ExplorerTreeNode)
                If TypeOf parentExplorerTreeNode.NodeObject Is SoilMate.Data.Organisation Then
                    m_organisationIDCollection.Add(parentExplorerTreeNode.NodeID)
                ElseIf TypeOf parentExplorerTreeNode.NodeObject Is SoilMate.Data.Farm Then
                    m_farmIDCollection.Add(parentExplorerTreeNode.NodeID)
                ElseIf TypeOf parentExplorerTreeNode.NodeObject Is SoilMate.Data.Paddock Then
                    m_paddockIDCollection.Add(parentExplorerTreeNode.NodeID)
                ElseIf TypeOf parentExplorerTreeNode.NodeObject Is SoilMate.Data.LabTestGroup Then
                    m_labTestIDCollection.Add(parentExplorerTreeNode.NodeID)
                End If
                ' Loading the ticked node's children before recursing means unexpanded branches
                ' are read from the database; the children inherit the tick and are collected too.
                populateTreeNode(Node)
                populateTreeIDs(Node.Nodes)
            End If
        Next
    End Sub

    Private Sub setListCheck(ByVal List As ListView, ByVal [Checked] As Boolean)
        For Each listItem As System.Windows.Forms.ListViewItem In List.Items
            listItem.Checked = [Checked]
        Next
    End Sub


    Private Sub wizard_Main_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick
        Me.Cursor = Cursors.WaitCursor
        Dim tmpStr As String = ""
        Dim sstIDs As New List(Of SSTSampleID)
        Dim saveFileDialog As New SaveFileDialog
        Try
            Dim oDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
            Dim labIDs As New List(Of Integer), nIndex As Integer = 0
            ' Row 0 is the grid's header row and is skipped through nIndex; every other row
            ' becomes one SSTSampleID.
            For Each nRow In grdSamples.Rows
                If nIndex > 0 Then
                    labIDs.Add(nRow.item("labtestid"))
                    Dim sstID As New SSTSampleID
                    With sstID
                        .LabTestID = CInt(nRow.item("labtestid"))
                        .SampleID = CInt(nRow.item("sampleID"))
                        Dim sRecommendation As String = "", nReco As String = ""
                        If nRow.item("Recommendation") <> "" Then
                            sRecommendation = nRow.item("Recommendation").ToString
                            ' Takes the text between the first "{" and the first "}": for
                            ' "Soil{12}", "{" is at 4 and "}" at 7, giving Substring(5, 2) = "12".
                            ' Rows with an empty Recommendation keep the default ID.
                            nReco = sRecommendation.Substring(sRecommendation.IndexOf("{") + 1, sRecommendation.IndexOf("}") - sRecommendation.IndexOf("{") - 1)
                            .RecommendationEvaluationID = CInt(nReco)
                        End If
                    End With
                    sstIDs.Add(sstID)
                End If
                nIndex += 1
            Next
            ' The save dialog is shown only when the grid has at least one sample row.
            If labIDs.Count > 0 Then
                Dim saveResult As DialogResult
                With saveFileDialog
                    .AddExtension = True
                    .CheckFileExists = False
                    .OverwritePrompt = True
                    .CheckPathExists = True
                    .DefaultExt = ".zip"
                    .Filter = "SST Export Compressed File|*.zip"
                    .FilterIndex = 1
                    ' The start folder comes from the application's VB registry setting
                    ' ReportPath, defaulting to the user's Personal folder.
                    .InitialDirectory = GetSetting(modMain.ApplicationTitle, "System", "ReportPath", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
                    .RestoreDirectory = True
                    .ShowHelp = False
                    .Title = "SoilMate Export To SST Data file"
                    saveResult = .ShowDialog
                    tmpStr = .FileName
                    .Dispose()
                End With
                If saveResult = Windows.Forms.DialogResult.OK Then
                    Dim zipFile As New C1.C1Zip.C1ZipFile
                    ' The chosen path is created as a new zip file, and the exporter writes its
                    ' output into that open zip.
                    zipFile.Create(saveFileDialog.FileName)

                    Dim labTests = (From x In oDB.LabTests _
                                    Where labIDs.Contains(x.LabTestID) _
                                    Select x).ToList

                    ' The exporter is built from the grid-derived IDs, so the recommendation
                    ' picked in each row travels with its lab test.
                    Dim SSTExport As New SSTExporter(sstIDs)
                    ' export the list
                    Dim bOK = SSTExport.ExportTests(zipFile)
                End If
            End If
            oDB = Nothing
            MsgBox("Export to SST completed.", MsgBoxStyle.Information, "SST Export")
        Catch ex As Exception
            MessageBox.Show("Unhandled error selecting Analytes - " & ex.ToString, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ' On an error the message includes the full exception text, and e.Cancel is set before
            ' the Finally block runs.
            e.Cancel = True
        Finally
            Me.Cursor = Cursors.Default
            ' Close runs in Finally, so the form closes after an export, after a cancelled save
            ' dialog and after an error alike.
            Me.Close()
        End Try
    End Sub

End Class
