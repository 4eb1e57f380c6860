' Fills the export wizard's tree with organisation, farm and paddock records and keeps each node's
' children in step with the rows its explorer returns. On load the form checks for a registered
' Excel and turns off the chart option if none is found. It then puts one icon per record type
' into the tree's image list and adds the top-level nodes from a new Organisation.
' populateTreeNode refreshes one node's children by ID: rows with no node are added, matching
' nodes are renamed, and nodes whose rows are gone are removed. New nodes are created through
' populateTreeNodeAdd.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports SoilMate.Data
Imports SoilMate.Util

Partial Public Class form_TrendAnalysisExportWizard
    Inherits System.Windows.Forms.Form

    Private m_htEvaluationPlant As New Hashtable
    ''' <summary>
    ''' Maps a type name to the ExplorerIcon that holds its image-list indexes; populateIcon fills
    ''' it.
    ''' </summary>
    Private m_explorerIconCollection As New Hashtable
    Private m_dataUtil As New DataUtil
    ''' <summary>
    ''' Set to -1 when Excel is not available; otherwise it stays 0 in this code.
    ''' </summary>
    Private m_nExcelVersion As Int32 = 0

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Icon = My.Resources.SoilMate
    End Sub

#Region "Form Events"
    Private Sub form_TrendAnalysisExportWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When no type is found for the Excel ProgID, charting cannot work, so the chart option is
        ' disabled.
        If GetTypeFromProgID("Excel.Application") Is Nothing = True Then
            m_nExcelVersion = -1
            disableChartOption()
        End If
        populateIcons()
        ' Top-level nodes come from a fresh Organisation explorer and start unchecked.
        populateTreeNodesChild(tree_Export.Nodes, New Organisation)
    End Sub
#End Region

#Region "Populate TreeView"
    Private Sub populateIcons()
        populateIcon(GetType(Data.Organisation))
        populateIcon(GetType(Data.Farm))
        populateIcon(GetType(Data.Paddock))
    End Sub

    ''' <summary>
    ''' Name only changes which embedded "SoilMate.&lt;name&gt;.ico" is loaded; the key is always
    ''' Type.Name, so registering a type twice makes Hashtable.Add throw.
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        Dim explorerIcon As New ExplorerIcon
        Dim currentAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        Dim strName As String = Name
        If strName = "" Then
            strName = Type.Name
        End If
        Dim icon As New Icon(currentAssembly.GetManifestResourceStream("SoilMate." + strName & ".ico"))
        ' The count is read before Add, so it is the new icon's index: with two images loaded,
        ' this one gets index 2.
        explorerIcon.ImageIndex = imagelist_TreeView.Images.Count
        explorerIcon.SelectedImageIndex = explorerIcon.ImageIndex
        imagelist_TreeView.Images.Add(icon)
        m_explorerIconCollection.Add(Type.Name, explorerIcon)
    End Sub

    Private Sub populateTreeNode(ByVal parentNode As Node)
        If parentNode Is Nothing = True Then
            Return
        End If

        Cursor.Current = Cursors.WaitCursor
        tree_Export.SuspendLayout()

        ' If isTreeNodePopulated returns False, the old children are cleared so the sync below
        ' starts from an empty collection.
        If isTreeNodePopulated(parentNode.Nodes) = False Then
            parentNode.Nodes.Clear()
        End If

        populateTreeNodes(parentNode)
        tree_Export.ResumeLayout()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub populateTreeNodes(ByVal parentNode As Node)
        ' A node's Tag holds the explorer for its children; a node without a Tag or an explorer is
        ' left as it is.
        Dim treeNodeParent As ExplorerTreeNode = parentNode.Tag
        If treeNodeParent Is Nothing = True Then
            Return
        End If

        Dim explorerParent As Explorer = treeNodeParent.NodeChildObject
        If explorerParent Is Nothing = True Then
            Return
        End If

        Dim nodeCollection As NodeCollection = parentNode.Nodes
        Dim treeNode As Node
        Dim currentID As Int64
        Dim datatable As DataTable = explorerParent.getListRows(Nothing)
        Dim datatableCount As Int64

        If datatable Is Nothing = True Then
            MsgBox("Unable to display tree node for object " & treeNodeParent.NodeChildObject.GetType.ToString & vbNewLine & _
                   "Error: " & explorerParent.LastError)
            Return
        End If

        'Firstly, add any new ones (removal of old classes won't work)
        For Each dataRow As DataRow In datatable.Rows
            ' Rows are matched to existing children by ID with a linear scan, so the work grows
            ' with rows times nodes.
            currentID = dataRow(explorerParent.getColumnID)

            Dim treeNodeFind As Node = Nothing

            For Each treeNode In nodeCollection
                Dim explorerCurrent As ExplorerTreeNode = treeNode.Tag
                If explorerCurrent.NodeID = currentID Then
                    treeNodeFind = treeNode
                    Exit For
                End If
            Next

            If treeNodeFind Is Nothing = True Then
                'Didn't find a match, so add
                populateTreeNodeAdd(currentID, dataRow(explorerParent.getColumnName) & "", nodeCollection, treeNodeParent.NodeChildObject, parentNode.Checked)
            Else
                'Otherwise, update the name if it's changed
                treeNodeFind.Text = dataRow(explorerParent.getColumnName) & ""
            End If
        Next
        'Now remove any unmatching nodes (ie deleted)
        For datatableCount = nodeCollection.Count - 1 To 0 Step -1
            Dim explorerCurrent As ExplorerTreeNode = nodeCollection.Item(datatableCount).Tag
            If explorerCurrent Is Nothing = False Then
                currentID = explorerCurrent.NodeID
                Dim found As Boolean = False
                For Each dataRow As DataRow In datatable.Rows
                    If currentID = dataRow(explorerParent.getColumnID) Then
                        found = True
                        Exit For
                    End If
                Next

                If found = False Then
                    ' The Tag is cleared before removal, which drops the node's link to its
                    ' explorer object.
                    nodeCollection.Item(datatableCount).Tag = Nothing
                    nodeCollection.RemoveAt(datatableCount)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one node per row without checking for nodes already in the collection, so repeated
    ''' calls would create duplicates.
    ''' </summary>
    Private Sub populateTreeNodesChild(ByVal nodes As NodeCollection, ByVal explorer As Explorer, Optional ByVal checked As Boolean = False)
        Dim datatable As DataTable = explorer.getListRows(Nothing)

        If datatable Is Nothing = True Then
            MsgBox("Unable to display tree node for object " & explorer.GetType.ToString & vbNewLine & _
                   "Error: " & explorer.LastError)
            Return
        End If

        For Each datarow As DataRow In datatable.Rows
            populateTreeNodeAdd(datarow(explorer.getColumnID), datarow(explorer.getColumnName) & "", nodes, explorer, checked)
        Next
    End Sub

#End Region
End Class
