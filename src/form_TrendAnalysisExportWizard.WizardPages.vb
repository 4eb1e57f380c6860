' Drives the first pages of the trend analysis export wizard: a tree of organisations, farms and
' paddocks, then a date period, then analytes, then evaluations. Tree nodes are loaded when a node
' expands, and each node carries an ExplorerTreeNode in its Tag. Ticks spread down to children and
' up to ancestors. Each page's Next handler rebuilds form-level selection lists from the current
' ticks and cancels navigation when nothing usable is chosen. The paddock IDs gathered from the
' tree feed the analyte query, and the ticked analytes lead on to the evaluation list, so the
' pages depend on being passed in order.
Imports System.ComponentModel

Partial Class form_TrendAnalysisExportWizard

    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Adds one checkable node to nodes. NodeChildObject holds the query for the level below: an
    ''' Organisation node gets the farms with that OrganisationID, a Farm node gets the paddocks
    ''' with that FarmID, and any other type gets Nothing. The expand arrow is shown at every level,
    ''' including paddocks.
    ''' </summary>
    Private Sub populateTreeNodeAdd(ByVal nodeID As Long, ByVal nodeName As String, ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal explorer As SoilMate.Data.Explorer, ByVal checked As Boolean)

        Dim etn As New SoilMate.Data.ExplorerTreeNode

        ' CInt throws an OverflowException for an ID outside the Integer range.
        etn.NodeID = CInt(nodeID)
        etn.NodeObject = explorer
        If TypeOf explorer Is SoilMate.Data.Organisation Then
            etn.NodeChildObject = New SoilMate.Data.Farm(SoilMate.Data.Farm.KeyCols.OrganisationID, nodeID)
        ElseIf TypeOf explorer Is SoilMate.Data.Farm Then
            etn.NodeChildObject = New SoilMate.Data.Paddock(SoilMate.Data.Paddock.KeyCols.FarmID, nodeID)
        Else
            etn.NodeChildObject = Nothing
        End If

        Dim _node As New DevComponents.AdvTree.Node
        _node.Text = nodeName
        _node.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
        _node.CheckBoxVisible = True
        _node.Checked = checked
        _node.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
        _node.Tag = etn

        ' Icons are keyed by the runtime type name. When that lookup gives Nothing, the Explorer
        ' entry is used instead, and that entry must exist or the ImageIndex read below throws.
        Dim _icon As ExplorerIcon = CType(m_explorerIconCollection.Item(explorer.GetType.Name), ExplorerIcon)
        If _icon Is Nothing Then _icon = CType(m_explorerIconCollection.Item(GetType(SoilMate.Data.Explorer).Name), ExplorerIcon)

        _node.ImageIndex = _icon.ImageIndex
        _node.ImageExpandedIndex = _icon.SelectedImageIndex

        nodes.Add(_node)

    End Sub

    ''' <summary>
    ''' A collection holding only a "*" entry with no Tag still has the expand placeholder, so the
    ''' real children have not been loaded yet. An empty collection, or any other content, counts as
    ''' populated.
    ''' </summary>
    Private Function isTreeNodePopulated(ByVal Nodes As DevComponents.AdvTree.NodeCollection) As Boolean

        If Nodes.Count = 1 AndAlso _
            Nodes(0).Text = "*" AndAlso _
            Nodes(0).Tag Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    'Check/Uncheck the nodes.
    Private Sub checkTreeNodes(ByVal nodes As DevComponents.AdvTree.NodeCollection, ByVal checked As Boolean)

        ' Stops the recursion when a node's child collection is Nothing.
        If nodes Is Nothing Then Exit Sub

        For Each _node As DevComponents.AdvTree.Node In nodes
            _node.Checked = checked
            ' Depth-first, so the whole subtree takes the same state, including any placeholder
            ' children that are not loaded yet.
            checkTreeNodes(_node.Nodes, checked)
        Next

    End Sub

    Private Sub tree_Export_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Export.BeforeExpand
        ' populateTreeNode loads the real children before the node opens.
        Me.Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub tree_Export_AfterCheck(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles tree_Export.AfterCheck
        ' Static keeps the flag between calls. Setting Checked below raises AfterCheck again for
        ' each node it touches, and the flag makes those nested events return at once, so only the
        ' user's own click spreads.
        Static inCheck As Boolean = False
        If inCheck = True Then Exit Sub
        inCheck = True

        Me.Cursor = Cursors.WaitCursor

        ' e.Cell.Parent is the node whose box changed, and its whole subtree follows it.
        checkTreeNodes(e.Cell.Parent.Nodes, e.Cell.Parent.Checked)
        ' Ticking a node ticks every ancestor up to the root, so a ticked paddock always has its
        ' farm and organisation ticked. Unticking leaves the ancestors as they were.
        If e.Cell.Parent.Checked Then
            Dim pNode As DevComponents.AdvTree.Node = e.Cell.Parent.Parent
            Do Until pNode Is Nothing
                pNode.Checked = True
                pNode = pNode.Parent

            Loop
        End If

        Me.Cursor = Cursors.Default
        inCheck = False
    End Sub

    Private Sub button_ItemsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles button_ItemsSelectAll.Click

        Me.Cursor = Cursors.WaitCursor
        ' Layout is suspended while every node is walked, so the tree redraws once instead of once
        ' for each node.
        tree_Export.SuspendLayout()
        checkTreeNodes(tree_Export.Nodes, True)
        tree_Export.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub button_ItemsClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles button_ItemsClearAll.Click

        Me.Cursor = Cursors.WaitCursor
        tree_Export.SuspendLayout()
        checkTreeNodes(tree_Export.Nodes, False)
        tree_Export.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub page_SelectItems_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
         Handles wpage_SelectItems.NextButtonClick

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Fresh lists on each Next, so going back and changing ticks leaves no IDs from an
            ' earlier pass.
            m_organisationIDCollection = New List(Of Integer)
            m_farmIDCollection = New List(Of Integer)
            m_paddockIDCollection = New List(Of SelectedPaddocks)

            ' populateTreeIDs fills these three lists from the ticked nodes.
            populateTreeIDs(tree_Export.Nodes)

            '*** If No Items Selected Then
            If m_paddockIDCollection.Count = 0 Then
                MessageBox.Show("No items selected for Trend Analysis!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
                Exit Sub
            End If

            ' The next page defaults to the twelve months ending now, and the user can change both
            ' dates there.
            dateFrom.Value = DateAdd(DateInterval.Month, -12, Now)
            dateTo.Value = Now


        Catch ex As Exception
            MessageBox.Show("Error entering date period. - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub button_GrowingSeasonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles button_GrowingSeasonSelectAll.Click

        setListCheck(list_SelectGrowingSeasons, True)
    End Sub

    Private Sub button_GrowingSeasonClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles button_GrowingSeasonClearAll.Click

        setListCheck(list_SelectGrowingSeasons, False)
    End Sub

    Private Sub wpage_SelectGrowingSeasons_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectGrowingSeasons.NextButtonClick
        Dim _db As SoilMate.Linq.SoilMate_LinqDataContext

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Equal dates pass, and both bounds are inclusive in the query below.
            If dateFrom.Value > dateTo.Value Then
                MessageBox.Show("Invalid date period.", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
                Exit Sub
            End If

            _db = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
            list_SelectAnalytes.Items.Clear()

            ' Finds the distinct lab tests, by ID and barcode, whose paddock is one of the
            ' selected paddocks and whose analysis date falls within the period. The paddock link
            ' runs through PaddockSection and ManagementZone. ToList runs the query at this point.
            Dim _analytes = (From LabTestsAnalytes In _db.LabTestAnalytes _
                                                Where m_paddockIDCollection.Select(Function(p) p.PaddockID).Contains(LabTestsAnalytes.LabTest.PaddockSection.ManagementZone.PaddockID) _
                                                         And LabTestsAnalytes.LabTest.AnalysisDate >= dateFrom.Value _
                                                         And LabTestsAnalytes.LabTest.AnalysisDate <= dateTo.Value _
                                               Select LabTestID = LabTestsAnalytes.LabTestID, Barcode = LabTestsAnalytes.LabTest.Barcode Distinct).ToList

            ' Gathers every analyte recorded on those lab tests. Distinct removes the repeats that
            ' occur when one analyte appears on several tests. The list ends up in alphabetical
            ' order of description, and AnalyteOrder only separates rows with equal descriptions.
            Dim _refAnalytes = (From x In _analytes _
                                Join EvalAnalytes In _db.LabTestAnalytes On x.LabTestID Equals EvalAnalytes.LabTestID _
                             Select AnalyteTypeID = EvalAnalytes.Ref_Analyte.AnalyteTypeID, AnalyteOrder = EvalAnalytes.Ref_Analyte.AnalyteOrder, AnalyteID = EvalAnalytes.AnalyteID, Analyte = EvalAnalytes.Ref_Analyte.Description, Ref_Analyte = EvalAnalytes.Ref_Analyte _
                        Distinct) _
                        .OrderBy(Function(a) a.Analyte).ThenBy(Function(a) a.AnalyteOrder).ThenBy(Function(a) a.Analyte).ToList

            ' When no lab tests match, the list is left empty but the wizard still moves on. The
            ' empty selection is caught by the analyte page's Next handler.
            For Each _anal In _refAnalytes
                Dim lvi As New ListViewItem(_anal.Analyte)
                lvi.Tag = _anal.Ref_Analyte
                list_SelectAnalytes.Items.Add(lvi)
            Next

        Catch ex As Exception
            MessageBox.Show("Unhandled error selecting Analytes - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub button_AnalyteSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AnalyteSelectAll.Click
        setListCheck(list_SelectAnalytes, True)
    End Sub

    Private Sub button_AnalayteClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AnalayteClearAll.Click
        setListCheck(list_SelectAnalytes, False)
    End Sub

    Private Sub wpage_SelectAnalaytes_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wpage_SelectAnalaytes.NextButtonClick

        Me.Cursor = Cursors.WaitCursor
        Try
            ' The analyte lists are rebuilt on every Next, so going back and changing the ticks
            ' leaves no stale analytes. Each ticked item's Tag holds its Ref_Analyte.
            m_analyteIDCollection = New List(Of Integer)
            m_analyteCollection = New List(Of SoilMate.Linq.Ref_Analyte)
            For Each lvi As ListViewItem In list_SelectAnalytes.CheckedItems
                ' CType throws if a Tag holds anything other than a Ref_Analyte, and the Catch
                ' then cancels the move.
                Dim analyte As SoilMate.Linq.Ref_Analyte = CType(lvi.Tag, SoilMate.Linq.Ref_Analyte)
                m_analyteIDCollection.Add(analyte.AnalyteID)
                m_analyteCollection.Add(analyte)
            Next

            ' Cancelling keeps the user on the analyte page until at least one analyte is ticked.
            If m_analyteIDCollection.Count = 0 Then
                MessageBox.Show("No analytes selected for Trend Analysis!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
                Exit Sub
            End If

            ' The next page lists the licensed soil evaluations. Its Tag is True because that page
            ' is always shown after this one.
            list_SelectEvaluation.Items.Clear()
            With New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
                ' The licence holds enterprise IDs as one comma-separated string. Each entry is
                ' compared as an exact string with CStr of EnterpriseID, so an entry only matches
                ' when it has exactly that text, with no padding.
                Dim bdb As List(Of String) = (g_currentUserLicenceDetail.LicencedEnterprises.Split(",")).ToList
                ' An evaluation linked to several licensed enterprises joins once per link, and
                ' Distinct keeps one row for each. Only active evaluations that are neither
                ' development nor template, and that have SampleTypeID 1, are listed.
                Dim evaluations = From Evaluation In .Evaluations Join EvaluationEnterprise In .EvaluationEnterprises On
                                  Evaluation.EvaluationID Equals EvaluationEnterprise.EvaluationID
                                  Where Evaluation.Active = True And Evaluation.IsDevelopment = False And Evaluation.IsTemplate = False And
                                  bdb.Contains(CStr(EvaluationEnterprise.EnterpriseID)) And Evaluation.SampleTypeID = 1
                                  Order By Evaluation.EvaluationName Ascending
                                  Select Evaluation.EvaluationID, Evaluation.EvaluationName Distinct
                For Each evaluation In evaluations
                    Dim lvi As New ListViewItem(evaluation.EvaluationName)
                    ' The Tag holds the EvaluationID so that later pages can read back which
                    ' evaluations were ticked.
                    lvi.Tag = evaluation.EvaluationID
                    list_SelectEvaluation.Items.Add(lvi)
                Next
            End With
            wpage_SelectEvaluation.Tag = True

        Catch ex As Exception
            MessageBox.Show("Unhandled error selecting Evaluations - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
