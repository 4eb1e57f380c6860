' Lets the user choose many recommendations and then print them, export each one to its own PDF,
' or export them all into one combined PDF. A tree of organisations, farms and paddocks that fills
' in as nodes expand, plus season, year and report-type combos, filters the upper list built by
' refreshListView. Rows are copied from that list into the lower list, and the lower list's order
' is the print order. doPrint loads each chosen recommendation, builds the report class that
' matches m_reportTypeItem with the parameters in ctlReportParameters, and prints or exports it.
' m_cancelPrint is polled during the batch so the cancel button can stop it.
Imports DevComponents.AdvTree

Public Class frmBatchRecommendationPrint

    ' Sorting
    Private Const c_sortAsc As String = "ASC"
    Private Const c_sortDesc As String = "DESC"
    ''' <summary>
    ''' An empty m_sortColumn means refreshListView leaves the DataView unsorted, so rows keep the
    ''' order the query returned.
    ''' </summary>
    Private m_sortColumn As String = ""
    Private m_sortSequence As String = c_sortAsc

    Private m_recommendation As New Data.Recommendation
    ''' <summary>
    ''' Column definitions shared by both list views, for headers and for filling rows; index 0
    ''' becomes the item text and the rest become subitems, in collection order.
    ''' </summary>
    Private m_recommendationListColumnCollection As Data.ExplorerListColumnCollection = m_recommendation.getListRowsColumns
    ''' <summary>
    ''' Icons keyed by explorer type name, filled once by populateIcons and read when tree nodes are
    ''' created.
    ''' </summary>
    Private m_explorerIconCollection As New Hashtable
    Private m_dataUtil As New Data.DataUtil
    Private m_topNode As New Node
    ''' <summary>
    ''' Last node selected in tree_Filter; its Tag supplies m_explorerNode, which limits the list
    ''' query.
    ''' </summary>
    Private m_activeTreeNode As Node
    Private m_explorerNode As Data.ExplorerTreeNode

    ''' <summary>
    ''' Hidden RichTextBox used only to turn RTF column values into plain text for list display.
    ''' </summary>
    Private m_rtbConvert As New RichTextBox

    Private Enum PrintTypes
        Print
        ExportIndividual
        ExportCombined
    End Enum

    Private Class ExplorerIcon
        Public Icon As Bitmap
        Public SelectedIcon As Bitmap
    End Class

    Private m_reportTypeItem As Recommendation.ReportTypeItem = Nothing

    ''' <summary>
    ''' The report parameters are loaded and shown here, before the form's Load event, so the
    ''' parameter tab has content straight away.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ctlReportParameters.ReportParameters.LoadParamters(False, False, False)
        ctlReportParameters.displayParameters()

        barReports.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right

    End Sub
    ''' <summary>
    ''' Load order matters: icons must exist before tree nodes are added, and combos must hold an
    ''' item before refreshListView reads their SelectedItem. displayReportTypes must also set
    ''' m_reportTypeItem before refreshListView dereferences it.
    ''' </summary>
    Private Sub frmBatchRecommendationPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SoilMate

        populateIcons()
        populateCombos()

        ' Populate Treeview Filter
        m_topNode.Text = "Recommendations"
        ' The top node has no Tag, so selecting it sets m_explorerNode to Nothing and the list
        ' shows every recommendation; its children are organisations.
        tree_Filter.Nodes.Add(m_topNode)
        populateTreeNodesChild(m_topNode.Nodes, New Data.Organisation)
        m_topNode.Expand()

        Tab_Report.SelectedTab = TabItem_RecommendationSelection

        ' The default buttons start disabled because the selection tab is shown first;
        ' Tab_Report_SelectedTabChanged enables them only on the parameters tab.
        button_Default.Enabled = False
        button_UserDefault.Enabled = False
        button_CancelPrint.Enabled = False
        displaySelectedColumns()
        displayReportTypes()
        refreshListView()
        displayPrintStatus(0)

    End Sub
    ''' <summary>
    ''' Persists the current parameter choices on close, the same call doPrint makes before each
    ''' batch.
    ''' </summary>
    Private Sub frmBatchRecommendationPrint_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ctlReportParameters.SaveSettings(False)
    End Sub

    Private Sub populateCombos()
        populateComboGrowingSeason(cboSeason, "vw_RecommendationGrowingSeasonSeason")
        populateComboGrowingSeason(cboYear, "vw_RecommendationGrowingSeasonYear")
    End Sub
    ''' <summary>
    ''' Fills a filter combo from a view of ID/Description rows. The first item is always "All" with
    ''' an ID of Nothing, which refreshListView passes on as "no filter". If the query fails, "All"
    ''' remains the only item, and SelectedIndex 0 still leaves a valid selection.
    ''' </summary>
    Private Sub populateComboGrowingSeason(ByVal cbo As ComboBox, ByVal view As String)

        Dim dataSource As DataTable = m_dataUtil.getData(view, "[Description],[ID]", "", "[ID]", Data.SortSequences.Ascending, True)
        Dim ItemDefault As New SeasonYear(Nothing, "All")

        With cbo
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(ItemDefault)
            If dataSource Is Nothing Then
                MsgBox("Error retreiving combo information for " & view, MsgBoxStyle.Exclamation)
            Else

                Dim SeasonYear As SeasonYear
                Dim dataRow As DataRow
                For Each dataRow In dataSource.Rows
                    SeasonYear = New SeasonYear(dataRow.Item("ID"), CStr(dataRow.Item("Description")))
                    .Items.Add(SeasonYear)
                Next
            End If
            .SelectedIndex = 0
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Both list views get identical headers from the same collection, which keeps AddItems'
    ''' subitem positions aligned with lst_selector's.
    ''' </summary>
    Private Sub displaySelectedColumns()

        ' Create the column display headers
        For Each column As Data.ExplorerListColumn In m_recommendationListColumnCollection
            lst_selector.Columns.Add(column.Caption, column.Width, column.Alignment)
        Next
        For Each column As Data.ExplorerListColumn In m_recommendationListColumnCollection
            lst_selectedItems.Columns.Add(column.Caption, column.Width, column.Alignment)
        Next
        checkMoveButtons()
    End Sub
    ''' <summary>
    ''' The report-type combo is only shown when the licence check passes. In that case the saved
    ''' ReportType setting is matched by item Text, and when nothing matches, the first (Short) item
    ''' stays selected. Without the licence, m_reportTypeItem stays Nothing until the last block
    ''' sets it to Full. Either way it is non-null on exit, which refreshListView and
    ''' getRecomendationReport rely on.
    ''' </summary>
    Private Sub displayReportTypes()

        ' Enable choosing short verses full report if SMEA menu is available - note we are reversing this around so historically short report is considered full
        label_ReportType.Visible = False
        combo_ReportType.Visible = False
        If g_currentUserLicenceDetail.ShowSMEA() Then
            label_ReportType.Visible = True
            combo_ReportType.Visible = True
            combo_ReportType.DisplayMember = "Text"

            ' Populate the Combo
            m_reportTypeItem = New Recommendation.ReportTypeItem(SoilMate.Recommendation.ReportTypes.Short)
            combo_ReportType.Items.Add(m_reportTypeItem)
            combo_ReportType.Items.Add(New Recommendation.ReportTypeItem(SoilMate.Recommendation.ReportTypes.Full))
            combo_ReportType.Items.Add(New Recommendation.ReportTypeItem(SoilMate.Recommendation.ReportTypes.HortiPlantTissue, "Interpreted"))
            combo_ReportType.Items.Add(New Recommendation.ReportTypeItem(SoilMate.Recommendation.ReportTypes.QuickPTA, "Quick"))
            combo_ReportType.Items.Add(New Recommendation.ReportTypeItem(SoilMate.Recommendation.ReportTypes.Sugarcane, "Sugarcane"))

            ' The setting stores the item's Text, written by combo_ReportType_Click, so renaming
            ' an item's text drops the saved choice back to the first item.
            Dim reportType As String = GetSetting(ApplicationTitle, "Recommendation", "ReportType", "")
            For Each item As Recommendation.ReportTypeItem In combo_ReportType.Items
                If item.Text = reportType Then
                    m_reportTypeItem = item
                    Exit For
                End If
            Next
            combo_ReportType.SelectedItem = m_reportTypeItem

            ' Need to do this here to ensure that the first execution of Populate Listview is filtered.
            loadReportParameters()
        End If
        If m_reportTypeItem Is Nothing Then
            m_reportTypeItem = New Recommendation.ReportTypeItem(SoilMate.Recommendation.ReportTypes.Full)
            loadReportParameters()
        End If


    End Sub
    ''' <summary>
    ''' Called just before a node expands. A node holding only the "*" placeholder is cleared first;
    ''' any other node is merged in place by populateTreeNodes so that expanded subtrees survive.
    ''' </summary>
    Private Sub populateTreeNode(ByVal parentNode As Node)
        If parentNode Is Nothing Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        tree_Filter.SuspendLayout()

        ' Populate other Tree Node 
        If Not isTreeNodePopulated(parentNode.Nodes) Then
            parentNode.Nodes.Clear()
        End If
        populateTreeNodes(parentNode)

        tree_Filter.ResumeLayout()
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Reconciles a node's children with a fresh query from the node's NodeChildObject: rows whose
    ''' ID already has a child only get their text refreshed, new IDs get a child added, and
    ''' children whose ID is no longer returned are removed. Paddock nodes have no child object, so
    ''' expanding them adds nothing.
    ''' </summary>
    Private Sub populateTreeNodes(ByVal parentNode As Node)

        Dim parentNodeData As Data.ExplorerTreeNode = DirectCast(parentNode.Tag, Data.ExplorerTreeNode)
        If parentNodeData Is Nothing Then
            Exit Sub
        End If

        Dim explorerObject = parentNodeData.NodeChildObject
        If explorerObject Is Nothing Then
            Exit Sub
        End If

        ' Remove nodes that are not longer in the list
        Dim Nodes As NodeCollection = parentNode.Nodes
        Dim node As Node

        Dim dataID As Long
        Dim dataResults As DataTable

        ' Populate current treeView
        dataResults = explorerObject.getListRows(Nothing)
        If dataResults Is Nothing Then
            MsgBox("Unable to display tree node for object " & parentNodeData.NodeChildObject.GetType().ToString & vbNewLine & "Error: " & explorerObject.LastError)
            Exit Sub
        End If
        For Each dataRow As DataRow In dataResults.Rows

            ' The ID column name comes from the explorer object, so the same merge works for farms
            ' and paddocks.
            dataID = CLng(dataRow(explorerObject.getColumnID))

            ' Check if the control Child Nodes has this Key
            Dim childNode As Node = Nothing
            Dim childNodeData As Data.ExplorerTreeNode
            For Each node In Nodes
                childNodeData = DirectCast(node.Tag, Data.ExplorerTreeNode)
                If childNodeData.NodeID = dataID Then
                    childNode = node
                    Exit For
                End If
            Next

            If childNode Is Nothing Then
                populateTreeNodeAdd(dataID, dataRow(explorerObject.getColumnName) & "", Nodes, parentNodeData.NodeChildObject)
            Else
                ' Already exists - but name may have changed - ensure that it has the correct name
                childNode.Text = dataRow(explorerObject.getColumnName) & ""
            End If

        Next

        ' Remove children (and it children) who no longer exist in the table
        Dim lngIndex As Long
        ' Walks backwards so RemoveAt does not shift the indexes still to be visited; for example,
        ' with 3 children, removing index 2 leaves indexes 1 and 0 unchanged.
        For lngIndex = Nodes.Count - 1 To 0 Step -1
            Dim explorerNode As Data.ExplorerTreeNode = DirectCast(Nodes(lngIndex).Tag, Data.ExplorerTreeNode)
            If Not explorerNode Is Nothing Then
                dataID = explorerNode.NodeID

                Dim existing As Boolean = False
                For Each dataRow As DataRow In dataResults.Rows
                    If dataID = dataRow(explorerObject.getColumnID) Then
                        existing = True
                        Exit For
                    End If
                Next
                If Not existing Then
                    ' The Tag is cleared before removal, so any code still holding the node sees
                    ' no ExplorerTreeNode.
                    Nodes(lngIndex).Tag = Nothing
                    Nodes.RemoveAt(lngIndex)
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Adds the first tree level: one child per row returned by the given explorer (organisations
    ''' from Load). It also sets the top node's images from the Recommendation icon.
    ''' </summary>
    Private Sub populateTreeNodesChild(ByVal nodes As NodeCollection, ByVal explorer As Data.Explorer)
        Dim icon As ExplorerIcon

        icon = m_explorerIconCollection(GetType(Data.Recommendation).Name)
        If icon Is Nothing Then
            icon = m_explorerIconCollection(GetType(Data.Recommendation).Name)
        End If
        m_topNode.Image = icon.Icon
        m_topNode.ImageExpanded = icon.SelectedIcon

        Dim dataResults As DataTable = explorer.getListRows(Nothing)

        If dataResults Is Nothing Then
            MsgBox("Unable to display tree node for object " & explorer.GetType.ToString & vbNewLine & "Error: " & explorer.LastError)
        Else
            For Each dataRow As DataRow In dataResults.Rows
                populateTreeNodeAdd(CLng(dataRow.Item(explorer.getColumnID)), dataRow.Item(explorer.getColumnName) & "", nodes, explorer)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Builds one tree node whose Tag carries its ID, the explorer that produced it, and a child
    ''' query already filtered by that ID. Organisation gives Farm by OrganisationID, Farm gives
    ''' Paddock by FarmID, and anything else gives no child query, so cascading ends at paddocks.
    ''' </summary>
    Private Sub populateTreeNodeAdd(ByVal nodeID As Long, ByVal nodeName As String, ByVal nodes As NodeCollection, ByVal explorer As Data.Explorer)

        Dim explorerNode As New Data.ExplorerTreeNode
        explorerNode.NodeID = nodeID
        explorerNode.NodeObject = explorer

        ' Cascade all filters, the next level down
        If TypeOf (explorer) Is Data.Organisation Then
            explorerNode.NodeChildObject = New Data.Farm(Data.Farm.KeyCols.OrganisationID, nodeID)
        ElseIf TypeOf (explorer) Is Data.Farm Then
            explorerNode.NodeChildObject = New Data.Paddock(Data.Paddock.KeyCols.FarmID, nodeID)
        Else
            explorerNode.NodeChildObject = Nothing
        End If

        Dim node As New Node
        node.Text = nodeName
        ' The expand arrow is forced visible with no children loaded, so the first BeforeExpand
        ' triggers populateTreeNode to fetch them.
        node.ExpandVisibility = eNodeExpandVisibility.Visible
        node.Tag = explorerNode

        Dim icon As ExplorerIcon
        ' The lookup key is the runtime type name, matching the keys written by populateIcon.
        icon = m_explorerIconCollection(explorer.GetType.Name)
        If icon Is Nothing Then
            icon = m_explorerIconCollection(GetType(Data.Explorer).Name)
        End If
        node.Image = icon.Icon
        node.ImageExpanded = icon.SelectedIcon

        nodes.Add(node)

    End Sub
    ''' <summary>
    ''' Returns False only for a single child whose text is "*" and whose Tag is Nothing, the
    ''' placeholder pattern; any other collection, including an empty one, counts as populated.
    ''' </summary>
    Private Function isTreeNodePopulated(ByVal Nodes As DevComponents.AdvTree.NodeCollection) As Boolean
        If Nodes.Count = 1 AndAlso Nodes(0).Text & "" = "*" AndAlso Nodes(0).Tag Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub populateIcons()
        populateIcon(GetType(Data.Organisation))
        populateIcon(GetType(Data.Farm))
        populateIcon(GetType(Data.Paddock))
        populateIcon(GetType(Data.Recommendation))
    End Sub
    ''' <summary>
    ''' Loads an embedded .ico resource named after the type at 16x16 and uses the same bitmap for
    ''' the normal and selected images. Hashtable.Add throws on a repeated key, so each type can be
    ''' registered only once.
    ''' </summary>
    Private Sub populateIcon(ByVal Type As Type, Optional ByVal Name As String = "")
        If Name = "" Then Name = Type.Name
        Dim myAssembly As System.Reflection.Assembly
        myAssembly = System.Reflection.Assembly.GetExecutingAssembly

        Dim newIcon As New ExplorerIcon
        newIcon.Icon = New Drawing.Icon(myAssembly.GetManifestResourceStream("SoilMate." & Name & ".ico"), 16, 16).ToBitmap
        newIcon.SelectedIcon = newIcon.Icon

        m_explorerIconCollection.Add(Type.Name, newIcon)
    End Sub
    ''' <summary>
    ''' Rebuilds lst_selector from a query limited by the selected tree node (key name and ID), the
    ''' season and year combo IDs, and the current report type, then sorts it with a DataView. Each
    ''' item's Tag holds its DataRow, which AddItems and doPrint later read for RecommendationID.
    ''' </summary>
    Private Sub refreshListView()

        Me.Cursor = Cursors.WaitCursor

        Dim limitToNodeType As String
        Dim limitToID As Long
        ' With no node, or the top node, selected, limitToNodeType is Nothing and limitToID stays
        ' 0.
        If m_explorerNode Is Nothing Then
            limitToNodeType = Nothing
        Else
            limitToNodeType = m_explorerNode.NodeObject.NodeKeyName
            limitToID = m_explorerNode.NodeID
        End If

        Dim dataSource As DataTable
        dataSource = m_recommendation.getListRowsBatchRecommendation(limitToNodeType, limitToID, DirectCast(cboSeason.SelectedItem(), SeasonYear).ID, DirectCast(cboYear.SelectedItem(), SeasonYear).ID, Me.m_reportTypeItem.Value)

        ' Perform Sort
        Dim dataView As DataView
        dataView = New DataView(dataSource)
        If m_sortColumn = "" Then
            dataView.Sort = ""
        Else
            dataView.Sort = m_sortColumn & " " & m_sortSequence
        End If

        lst_selector.BeginUpdate()

        lst_selector.Items.Clear()
        If dataSource Is Nothing Then
            lst_selector.EndUpdate()
            MsgBox("Error selecting Recommendation for Column '" & limitToNodeType & "/" & limitToID & ")" & vbNewLine & "Error: " & m_recommendation.LastError, MsgBoxStyle.Exclamation)
        Else

            Dim lngIndex As Long
            Dim dataRow As DataRow
            Dim listItem As ListViewItem
            Dim Value As String

            For lngIndex = 0 To dataView.Count - 1
                dataRow = dataView(lngIndex).Row
                listItem = Nothing
                For Each column As Data.ExplorerListColumn In m_recommendationListColumnCollection
                    ' The first column creates the ListViewItem; later columns become subitems in
                    ' collection order.
                    If m_recommendationListColumnCollection.IndexOf(column) = 0 Then
                        listItem = lst_selector.Items.Add(dataRow(column.Column) & "")
                        listItem.Tag = dataRow
                    Else
                        ' Handle error in formating data - sometimes the rtf column is invalid
                        Try
                            Value = dataRow(column.Column) & ""
                            ' Assigning invalid RTF throws, so the Try turns a bad value into
                            ' "#Error" in that cell instead of aborting the whole list.
                            If column.FilterColumnType = Data.FilterColumnTypes.RTF Then
                                m_rtbConvert.Rtf = Value
                                Value = m_rtbConvert.Text
                            End If
                        Catch ex As exception
                            Value = "#Error"
                        End Try
                        If listItem Is Nothing Then
                        Else
                            listItem.SubItems.Add(Value)
                        End If
                    End If
                Next
            Next
            lst_selector.EndUpdate()

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Tab_Report_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles Tab_Report.SelectedTabChanged
        ' Restoring defaults only makes sense while the parameter tab is visible.
        button_Default.Enabled = e.NewTab Is TabItem_ReportParameters
        button_UserDefault.Enabled = button_Default.Enabled
    End Sub
    Private Sub button_ExportIndividual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ExportIndividual.Click
        doPrint(PrintTypes.ExportIndividual)
    End Sub
    Private Sub button_ExportCombined_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ExportCombined.Click
        doPrint(PrintTypes.ExportCombined)
    End Sub
    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click
        doPrint(PrintTypes.Print)
    End Sub
    Private Sub button_Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Options.Click
        ' Modal dialog opened on its printing page and disposed once closed.
        Dim frmOptions As New frmOptions(frmOptions.Options.Printing)
        frmOptions.ShowDialog()
        frmOptions.Dispose()
        frmOptions = Nothing
    End Sub
    Private Sub button_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Default.Click
        ' Reloads the parameters with different flags from loadReportParameters;
        ' button_UserDefault sets the report type first and passes True as the third flag.
        ctlReportParameters.ReportParameters.LoadParamters(True, True, False)
        ctlReportParameters.displayParameters()
    End Sub
    Private Sub button_UserDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_UserDefault.Click
        ctlReportParameters.ReportTypes = m_reportTypeItem.Value
        ctlReportParameters.ReportParameters.LoadParamters(True, True, True)
        ctlReportParameters.displayParameters()
    End Sub
    Private Sub button_SaveUserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SaveUserDefault.Click
        ctlReportParameters.SaveSettings(True)
    End Sub
    Private Sub button_CancelPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CancelPrint.Click
        ' Only raises the flag; doPrint checks it between steps, and the click is handled because
        ' displayPrintStatus calls Application.DoEvents.
        m_cancelPrint = True
    End Sub
    ''' <summary>
    ''' Children are fetched on demand each time a node expands, so later database changes appear on
    ''' re-expansion.
    ''' </summary>
    Private Sub tree_Filter_BeforeExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_Filter.BeforeExpand
        Me.Cursor = Cursors.WaitCursor
        populateTreeNode(e.Node)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub tree_Filter_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles tree_Filter.AfterNodeSelect
        m_activeTreeNode = tree_Filter.SelectedNode
        ' The top node has no Tag, so this yields Nothing and the list becomes unfiltered.
        m_explorerNode = DirectCast(m_activeTreeNode.Tag, Data.ExplorerTreeNode)
        refreshListView()

    End Sub
    Private Sub cboSeason_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSeason.SelectionChangeCommitted
        refreshListView()
    End Sub
    Private Sub cboYear_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboYear.SelectionChangeCommitted
        refreshListView()
    End Sub
    Private Sub menu_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_Add.Click
        AddItems()
    End Sub

    Private Sub menu_AddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_AddAll.Click
        ' Selecting everything first lets AddItems copy every row, still skipping ones already in
        ' the selected list.
        SelectAllItems()
        AddItems()
    End Sub
    Private Sub menu_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_SelectAll.Click
        SelectAllItems()
    End Sub
    Private Sub button_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Add.Click
        AddItems()
    End Sub
    Private Sub lst_Selector_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_selector.DoubleClick
        AddItems()
    End Sub
    Private Sub btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Remove.Click
        RemoveItems()
    End Sub
    Private Sub menu_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_Remove.Click
        RemoveItems()
    End Sub
    Private Sub menu_RemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_RemoveAll.Click
        RemoveAllItems()
    End Sub
    Private Sub lst_selectedItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_selectedItems.Click
        checkMoveButtons()
    End Sub
    Private Sub lst_selectedItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_selectedItems.SelectedIndexChanged
        checkMoveButtons()
    End Sub
    ''' <summary>
    ''' Moves the single selected item up by removing it and reinserting it one index higher; the
    ''' selected list's order is the order doPrint processes.
    ''' </summary>
    Private Sub button_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Up.Click

        If lst_selectedItems.SelectedItems.Count <> 1 Then
            Exit Sub
        End If

        ' Move the Item up 
        Dim currentIndex As Integer = lst_selectedItems.SelectedItems(0).Index
        Dim currentItem As ListViewItem = lst_selectedItems.SelectedItems(0)

        ' Valid move up
        If currentIndex > 0 Then
            currentItem.Remove()
            lst_selectedItems.Items.Insert(currentIndex - 1, currentItem)
            checkMoveButtons()
        Else
            ' Already at the top
        End If

    End Sub

    ''' <summary>
    ''' Mirror of button_Up_Click; the item at the last index stays put.
    ''' </summary>
    Private Sub button_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Down.Click

        If lst_selectedItems.SelectedItems.Count <> 1 Then
            Exit Sub
        End If

        ' Move the Item down 
        Dim currentIndex As Integer = lst_selectedItems.SelectedItems(0).Index
        Dim currentItem As ListViewItem = lst_selectedItems.SelectedItems(0)

        ' Valid move down
        If currentIndex < (lst_selectedItems.Items.Count - 1) Then
            currentItem.Remove()
            lst_selectedItems.Items.Insert(currentIndex + 1, currentItem)
            checkMoveButtons()
        Else
            ' Already at the bottom

        End If

    End Sub
    ''' <summary>
    ''' Stores the chosen type's Text on every click. When the type really changes, the old type's
    ''' parameters are saved before switching, then the new type's parameters are loaded and the
    ''' list is requeried. The selected list is cleared because its rows were picked under the
    ''' previous type's filter.
    ''' </summary>
    Private Sub combo_ReportType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_ReportType.Click

        Dim currentType As Recommendation.ReportTypeItem = CType(combo_ReportType.SelectedItem, Recommendation.ReportTypeItem)

        SaveSetting(ApplicationTitle, "Recommendation", "ReportType", combo_ReportType.SelectedItem.text)

        ' check has changed
        If Not currentType Is Nothing AndAlso Not Me.m_reportTypeItem Is currentType Then

            ' Save report parameters prior to change of printing type
            Me.ctlReportParameters.ReportParameters.SaveSettings(False)

            Me.m_reportTypeItem = currentType

            loadReportParameters()

            ' Update
            refreshListView()

            lst_selectedItems.Items.Clear()

        End If

    End Sub
    Private Sub RemoveAllItems()
        lst_selectedItems.Items.Clear()
        checkMoveButtons()
    End Sub
    ''' <summary>
    ''' Iterating SelectedItems while removing works here because each removed item also leaves
    ''' SelectedItems.
    ''' </summary>
    Private Sub RemoveItems()
        For Each listviewitem As ListViewItem In lst_selectedItems.SelectedItems
            listviewitem.Remove()
        Next
        checkMoveButtons()
    End Sub
    Private Sub SelectAllItems()
        For Each listviewitem As ListViewItem In lst_selector.Items
            listviewitem.Selected = True
        Next
    End Sub
    ''' <summary>
    ''' Copies each selected upper-list row into the lower list unless a row with the same
    ''' RecommendationID is already there. The copy shares the same DataRow as its Tag and rebuilds
    ''' the cells exactly as refreshListView does.
    ''' </summary>
    Private Sub AddItems()
        For Each listViewItem_selector As ListViewItem In lst_selector.SelectedItems
            Dim dataRow_selected As DataRow = DirectCast(listViewItem_selector.Tag, DataRow)
            Dim ID As Long = dataRow_selected("RecommendationID")

            ' Already exists
            For Each listviewItem_selected As ListViewItem In lst_selectedItems.Items
                If ID = DirectCast(listviewItem_selected.Tag, DataRow)("RecommendationID") Then
                    ' Setting the row to Nothing marks it as a duplicate so the add block below is
                    ' skipped.
                    dataRow_selected = Nothing
                    Exit For
                End If
            Next

            If Not dataRow_selected Is Nothing Then
                Dim listItem As ListViewItem = Nothing
                For Each column As Data.ExplorerListColumn In m_recommendationListColumnCollection
                    If m_recommendationListColumnCollection.IndexOf(column) = 0 Then
                        listItem = lst_selectedItems.Items.Add(dataRow_selected(column.Column) & "")
                        listItem.Tag = dataRow_selected
                    Else

                        Dim Value As String
                        Try
                            Value = dataRow_selected(column.Column) & ""
                            If column.FilterColumnType = Data.FilterColumnTypes.RTF Then
                                m_rtbConvert.Rtf = Value
                                Value = m_rtbConvert.Text
                            End If
                        Catch
                            Value = "#Error"
                        End Try

                        If listItem Is Nothing Then
                        Else
                            listItem.SubItems.Add(Value)
                        End If
                    End If
                Next
            End If
        Next
        checkMoveButtons()
    End Sub
    ''' <summary>
    ''' Up is enabled only if the single selected item is not first, and Down only if it is not
    ''' last; with zero or several selected, both are disabled.
    ''' </summary>
    Private Sub checkMoveButtons()
        If lst_selectedItems.SelectedItems.Count = 1 Then
            button_Up.Enabled = (lst_selectedItems.SelectedItems(0).Index > 0)
            button_Down.Enabled = (lst_selectedItems.SelectedItems(0).Index < (lst_selectedItems.Items.Count - 1))
        Else
            button_Up.Enabled = False
            button_Down.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Set False at the start of each batch and True by the cancel button; polled inside the
    ''' doPrint loop.
    ''' </summary>
    Private m_cancelPrint As Boolean
    ''' <summary>
    ''' Runs a batch over the selected list in its display order. The destination is chosen first
    ''' (printer, folder or combined file), and an empty answer from those dialogs aborts silently.
    ''' Each item is then loaded, turned into the local recommendation form and printed or exported.
    ''' Per-item failures are appended to ErrorMessage rather than stopping the batch. The Finally
    ''' block always writes any combined PDF, reports the outcome and resets the UI.
    ''' </summary>
    Private Sub doPrint(ByVal PrintType As PrintTypes)

        If lst_selectedItems.Items.Count <= 0 Then
            MsgBox("No recommendation is added to the selected list. Please select at least 1 recommendation.", MsgBoxStyle.Exclamation, "Batch Recommendation Print")
            Exit Sub
        End If

        ' Export Values
        Dim ExportDirectory As String = Nothing
        Dim ExportFile As String = Nothing
        Dim ExportFileName As String
        ' Names already used in this batch, so getExportFileName can add a suffix instead of
        ' overwriting an earlier PDF.
        Dim ExportFileNameCollection As New Hashtable

        ' Print Values
        Dim printerName As String = Nothing

        ' Combined Values
        Dim rptCombinedRecommend As rptCombinedRecommend = Nothing

        ' Recommendation Values
        Dim recommendationID As Long
        Dim dataRow As DataRow
        Dim recommendationRecommendation As Data.Recommendation
        Dim localRecommendation As Recommendation.localRecommendation
        Dim lngIndex As Integer

        Dim ErrorMessage As String = Nothing

        ' Prepare for printing
        displayPrintStatus(0)

        ' Check list of items to print
        If lst_selectedItems.Items.Count = 0 Then
            Exit Sub
        End If

        ' get print parameters
        If Not checkPrintParameters() Then
            Exit Sub
        End If

        ' Get print parameters 
        Select Case PrintType
            Case PrintTypes.Print
                printerName = getPrinter()
                If printerName & "" = "" Then Exit Sub
            Case PrintTypes.ExportIndividual
                ExportDirectory = getExportDirectory()
                If ExportDirectory & "" = "" Then Exit Sub
            Case PrintTypes.ExportCombined
                ExportFile = getExportFile()
                If ExportFile & "" = "" Then Exit Sub
                ' The combined report only collects pages as exportReport runs; it is written to
                ' ExportFile once, in the Finally block.
                rptCombinedRecommend = New rptCombinedRecommend
            Case Else
                MsgBox("Invalid Print Type " & PrintType.ToString, MsgBoxStyle.Exclamation)
                Exit Sub
        End Select

        ' Save parameter settings
        ctlReportParameters.SaveSettings(False)

        ' Do the print
        ' Force recalculations
        m_cancelPrint = False
        button_CancelPrint.Enabled = True

        lngIndex = 0
        Try
            Me.Cursor = Cursors.WaitCursor

            For Each listItem As ListViewItem In lst_selectedItems.Items
                lngIndex += 1
                ' Progress divides by Count + 1 so it never reaches 100 until the Finally block;
                ' with 3 items it shows 25, 50 and 75 (CInt of 2/4, 3/4... e.g. 1/4*100 = 25).
                displayPrintStatus(CInt((lngIndex / (lst_selectedItems.Items.Count + 1)) * 100), "Printing Recommendation " & CStr(lngIndex) & " of " & CStr(lst_selectedItems.Items.Count))
                If m_cancelPrint Then Exit For

                dataRow = CType(listItem.Tag, DataRow)
                recommendationID = dataRow("RecommendationID")

                recommendationRecommendation = New Data.Recommendation
                If recommendationRecommendation.loadDetail(Data.EditModes.Edit, recommendationID) Then
                    If m_cancelPrint Then Exit For

                    ' Every item is loaded with the same RecommendationTypes value, whatever
                    ' report type is chosen.
                    localRecommendation = New Recommendation.localRecommendation(Recommendation.RecommendationTypes.RALTEVIA)
                    If localRecommendation.loadRecommendation(recommendationRecommendation) Then
                        If m_cancelPrint Then Exit For

                        ' Detect Graphical mode for SMIS
                        ' hack to over LOAD graphical collections based on SMIS or not
                        Try
                            Dim localRecommendationLegacyEvaluationCollection As ArrayList = Nothing
                            Dim localRecommendationLegacyResultCollection As ArrayList = Nothing
                            ' The two collections are filled only to test the recommendation's
                            ' shape: evaluations without results set isTissue, which only the Full
                            ' report receives.
                            localRecommendation.initGraphicalCollections(localRecommendationLegacyEvaluationCollection, localRecommendationLegacyResultCollection, False)

                            Dim isTissue As Boolean
                            If localRecommendationLegacyEvaluationCollection.Count > 0 And localRecommendationLegacyResultCollection.Count = 0 Then
                                isTissue = True
                            Else
                                isTissue = False
                            End If

                            Select Case PrintType
                                Case PrintTypes.Print
                                    printReport(localRecommendation, printerName, isTissue)
                                Case PrintTypes.ExportIndividual
                                    ' The name is checked against earlier names before it is
                                    ' added, so Hashtable.Add here never sees a repeated key.
                                    ExportFileName = getExportFileName(localRecommendation, ExportFileNameCollection)
                                    exportReport(localRecommendation, ExportDirectory & ExportFileName & ".pdf", rptCombinedRecommend, isTissue)
                                    ' add to collection to detect clashing
                                    ExportFileNameCollection.Add(ExportFileName, ExportFileName)
                                Case PrintTypes.ExportCombined
                                    exportReport(localRecommendation, ExportFile, rptCombinedRecommend, isTissue)
                            End Select
                        Catch ex As Exception
                            ErrorMessage &= vbNewLine & "Item (" & CStr(lngIndex) & ") '" & recommendationRecommendation.RecommendationName & "' Print error: " & ex.Message
                        End Try
                    Else
                        ErrorMessage &= vbNewLine & "Item (" & CStr(lngIndex) & ") '" & recommendationRecommendation.RecommendationName & "' Error: " & localRecommendation.LastError
                    End If
                    localRecommendation = Nothing

                Else
                    ErrorMessage &= vbNewLine & "Item (" & CStr(lngIndex) & ") Load Error: " & recommendationRecommendation.LastError
                End If
                recommendationRecommendation = Nothing

                If m_cancelPrint Then Exit For
            Next
        Finally
            ' cleanup
            Dim message As String
            Dim messageExtra As String = Nothing
            Dim messageIcon As System.Windows.Forms.MessageBoxIcon = System.Windows.Forms.MessageBoxIcon.Information
            ' lngIndex is the count of items the loop reached, including failed items and the one
            ' at which cancel was seen, so the count in the message can be larger than the number
            ' of reports produced.
            If m_cancelPrint Then
                message = "Reports Cancelled - Reports printed (" & CStr(lngIndex) & ")"
            ElseIf ErrorMessage & "" <> "" Then
                message = "Errors - Reports printed (" & CStr(lngIndex) & ")"
                messageExtra = vbNewLine & "The following errors were encountered during the " & PrintType.ToString & " process." & vbNewLine & ErrorMessage
                messageIcon = Windows.Forms.MessageBoxIcon.Warning
            Else
                message = "Reports printed (" & CStr(lngIndex) & ")"
            End If

            ' export combined report out, with the pages rendered so far when an item failed or
            ' the print was cancelled
            If rptCombinedRecommend IsNot Nothing AndAlso rptCombinedRecommend.Document.Pages.Count > 0 Then
                Try
                    Dim PdfExport As New DataDynamics.ActiveReports.Export.Pdf.PdfExport()
                    PdfExport.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.Two
                    PdfExport.Export(rptCombinedRecommend.Document, ExportFile)
                Catch ex As Exception
                    message = "Error exporting combined report"
                    messageExtra &= vbNewLine & "The following error were encountered during the export." & vbNewLine & ex.Message
                    messageIcon = Windows.Forms.MessageBoxIcon.Warning
                End Try
            End If

            displayPrintStatus(100, message)

            MessageBox.Show("Batch " & PrintType.ToString & " completed - " & message & messageExtra, Me.Text, MessageBoxButtons.OK, messageIcon)

            displayPrintStatus(0, message)
            button_CancelPrint.Enabled = False
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Application.DoEvents repaints the bar and processes pending clicks, which is how the cancel
    ''' button reaches m_cancelPrint during a batch.
    ''' </summary>
    Private Sub displayPrintStatus(ByVal percent As Integer, Optional ByVal status As String = "Printing Status")
        progressBarPrint.Value = percent
        lblPrintStatus.Text = status
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Fails when none of title, analysis results, recommendation or comments is selected, since
    ''' the report would then have no content.
    ''' </summary>
    Private Function checkPrintParameters() As Boolean

        ' Check Analysis and Recommendation Selections are legal for SM3
        With Me.ctlReportParameters.ReportParameters
            If Not .ReportParameter_ReportTitle.Selected And Not .ReportParameter_AnalysisResults.Selected And Not .ReportParameter_Recommendation.Selected And Not .ReportParameter_RecommendationComments.Selected Then
                MsgBox("You must select either " & .ReportParameter_AnalysisResults.Caption & " or " & .ReportParameter_Recommendation.Caption & " or " & .ReportParameter_RecommendationComments.Caption & " in the report decision tree.", MsgBoxStyle.OkOnly, "Report Error")
                Return False
            End If
        End With

        Return True

    End Function
    ''' <summary>
    ''' PrinterName is read before Dispose, and an empty return tells doPrint to abort.
    ''' </summary>
    Private Function getPrinter() As String
        Dim printerDialog As PrintDialog = New PrintDialog()
        With printerDialog
            .AllowPrintToFile = False
            .AllowSelection = False
            .AllowSomePages = False
            .Document = New Printing.PrintDocument()
            Dim result = .ShowDialog()
            Dim selectedPrinterName As String = .PrinterSettings.PrinterName
            .Dispose()
            If result <> DialogResult.OK Then
                Return ""
            End If
            Return selectedPrinterName
        End With
    End Function
    ''' <summary>
    ''' The folder always comes back ending in "\" so doPrint can append the file name directly. It
    ''' is also saved as the next starting folder, which getExportFile reuses.
    ''' </summary>
    Private Function getExportDirectory() As String
        Dim outputFolderSelector As FolderBrowserDialog = New FolderBrowserDialog()
        With outputFolderSelector
            .Description = "Select folder for report output"
            .RootFolder = System.Environment.SpecialFolder.Desktop
            .SelectedPath = GetSetting(ApplicationTitle(), "System", "ReportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .ShowNewFolderButton = True
            Dim result = .ShowDialog()
            Dim selectedOutputFolder As String = .SelectedPath
            .Dispose()
            If result <> DialogResult.OK Then
                Return ""
            End If
            If Not selectedOutputFolder.EndsWith("\") Then
                selectedOutputFolder = selectedOutputFolder & "\"
            End If

            SaveSetting(ApplicationTitle(), "System", "ReportPath", selectedOutputFolder)

            Return selectedOutputFolder
        End With
    End Function
    Private Function getExportFile() As String
        Dim dlgExportFileDialog As New SaveFileDialog
        With dlgExportFileDialog
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".pdf"
            .Filter = "Portable Document Format|*.pdf"
            .FilterIndex = 1
            ' Starts in the folder last saved by getExportDirectory, or Documents if none; this
            ' dialog does not update that setting.
            .InitialDirectory = GetSetting(ApplicationTitle(), "System", "ReportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Report Export file selection"
            Dim result = .ShowDialog()
            Dim selectedExportFile As String = .FileName
            .Dispose()
            If result <> DialogResult.OK Then
                Return ""
            End If
            Return selectedExportFile
        End With
    End Function
    ''' <summary>
    ''' Builds "organisation - paddock - recommendation - date" by walking up from the first
    ''' evaluation's paddock section through management zone, paddock and farm. The organisation
    ''' part is trimmed to 15 characters after invalid characters are stripped. This requires at
    ''' least one evaluation.
    ''' </summary>
    Private Function getExportFileName(ByVal localRecommendation As Recommendation.localRecommendation, ByVal exportFileNameCollection As Hashtable) As String
        Dim exportFileName As String

        ' Get the Paddock Section infromation
        Dim paddockSection As Data.PaddockSection = localRecommendation.localRecommendationEvaluationCollection(0).paddockSection
        Dim managementZone As New Data.ManagementZone
        managementZone.loadDetail(Data.EditModes.Edit, paddockSection.ManagementZoneID)
        Dim paddock As New Data.Paddock
        paddock.loadDetail(Data.EditModes.Edit, managementZone.PaddockID)
        Dim farm As New Data.Farm
        farm.loadDetail(Data.EditModes.Edit, paddock.FarmID)
        Dim organisation As New Data.Organisation
        organisation.loadDetail(Data.EditModes.Edit, farm.OrganisationID)

        exportFileName = Strings.Left(Data.DataUtil.stripInvalidFileCharacters(organisation.OrganisationName), 15)
        exportFileName &= " - " & Data.DataUtil.stripInvalidFileCharacters(paddock.PaddockName)
        exportFileName &= " - " & Data.DataUtil.stripInvalidFileCharacters(localRecommendation.Recommendation.RecommendationName)
        exportFileName &= " - " & Now.ToString("dd MMM yy")

        ' On a clash the suffix starts at _002, because index is incremented before the first
        ' test: a second identical name becomes "name_002" and a third "name_003".
        If exportFileNameCollection.ContainsKey(exportFileName) Then
            Dim index As Integer = 1
            Do
                index += 1
                Dim testFileName As String = exportFileName & "_" & index.ToString("000")
                If Not exportFileNameCollection.ContainsKey(testFileName) Then
                    Exit Do
                End If
            Loop
            exportFileName = exportFileName & "_" & index.ToString("000")
        End If

        Return exportFileName
    End Function
    ''' <summary>
    ''' The report must be Run before its Document exists to be given a printer and printed. A
    ''' Nothing report (unknown type) skips the item without adding an error.
    ''' </summary>
    Private Sub printReport(ByVal localRecommendation As Recommendation.localRecommendation, ByVal PrinterName As String, ByVal isTissue As Boolean)
        Dim rptRecommendPrint As DataDynamics.ActiveReports.ActiveReport3
        Try
            rptRecommendPrint = getRecomendationReport(localRecommendation, isTissue)
            If rptRecommendPrint Is Nothing Then Exit Sub
            rptRecommendPrint.Run(False)
            rptRecommendPrint.document.Printer.PrinterName = PrinterName
            rptRecommendPrint.Document.Print(False, False)
        Finally
            rptRecommendPrint = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Any existing file is deleted first. With no combined report, each item is written straight
    ''' to its own PDF; otherwise only its rendered pages are appended to the combined document. In
    ''' a combined batch exportFile is the combined path, so each call deletes it until the Finally
    ''' block in doPrint writes it.
    ''' </summary>
    Private Sub exportReport(ByVal localRecommendation As Recommendation.localRecommendation, ByVal exportFile As String, ByVal rptCombinedRecommend As rptCombinedRecommend, ByVal isTissue As Boolean)

        ' Delete
        Data.DataUtil.DeleteFile(exportFile)

        Dim rptRecommendExport As DataDynamics.ActiveReports.ActiveReport3
        Dim PdfExport As DataDynamics.ActiveReports.Export.Pdf.PdfExport = Nothing
        Try
            rptRecommendExport = getRecomendationReport(localRecommendation, isTissue)
            If rptRecommendExport Is Nothing Then Exit Sub

            rptRecommendExport.Run(False)

            If rptCombinedRecommend Is Nothing Then
                PdfExport = New DataDynamics.ActiveReports.Export.Pdf.PdfExport()
                PdfExport.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.Two
                PdfExport.Export(rptRecommendExport.Document, exportFile)
            Else
                ' Create A Combined Report and add the recommendation 
                rptCombinedRecommend.Document.Pages.AddRange(rptRecommendExport.Document.Pages)
            End If

        Finally
            rptRecommendExport = Nothing
            PdfExport = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Maps m_reportTypeItem to its report class, passing the current parameters; only Full uses
    ''' isTissue. An unhandled type shows an error and returns Nothing, which callers treat as
    ''' "skip".
    ''' </summary>
    Private Function getRecomendationReport(ByVal localRecommendation As Recommendation.localRecommendation, ByVal isTissue As Boolean) As DataDynamics.ActiveReports.ActiveReport3
        Select Case m_reportTypeItem.Value
            ' Short/Full titles have been reversed here to restore short as the short kiss or 'long form' report
            Case Recommendation.ReportTypes.Short
                Return New rptRecommendShort(localRecommendation, ctlReportParameters.ReportParameters)
            Case Recommendation.ReportTypes.Full
                Return New rptRecommend(localRecommendation, ctlReportParameters.ReportParameters, isTissue)
            Case Recommendation.ReportTypes.HortiPlantTissue
                Return New rptRecommendPTA(localRecommendation, ctlReportParameters.ReportParameters, "")
            Case Recommendation.ReportTypes.QuickPTA
                Return New rptRecommendQuickPTA(localRecommendation, ctlReportParameters.ReportParameters)
            Case Recommendation.ReportTypes.Sugarcane
                Return New rptSugar(localRecommendation, ctlReportParameters.ReportParameters)
            Case Else
                MessageBox.Show("Invalid Report Type (" & m_reportTypeItem.Value.ToString & ") - not handled", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' The report type is set before loading so the loaded parameter set matches that type;
    ''' displayReportTypes and combo_ReportType_Click rely on this order.
    ''' </summary>
    Private Sub loadReportParameters()
        ctlReportParameters.ReportTypes = m_reportTypeItem.Value
        ctlReportParameters.ReportParameters.LoadParamters(False, True, False)
        ctlReportParameters.displayParameters()
    End Sub
    ''' <summary>
    ''' Clicking the column already sorted flips ASC and DESC; any other column becomes the sort
    ''' column in ASC order. For example, clicking Name twice gives Name ASC, then Name DESC.
    ''' </summary>
    Private Sub lst_selector_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lst_selector.ColumnClick
        Dim Column As SoilMate.Data.ExplorerListColumn = m_recommendationListColumnCollection.Item(e.Column)

        ' Set up sort sequence
        If m_sortColumn = Column.Column Then
            ' Alter Sequence
            If m_sortSequence = c_sortAsc Then
                m_sortSequence = c_sortDesc
            Else
                m_sortSequence = c_sortAsc
            End If
        Else
            ' New Column SortSequence Asc
            m_sortColumn = Column.Column
            m_sortSequence = c_sortAsc
        End If

        ' refresh
        refreshListView()

    End Sub

    ''' <summary>
    ''' Combo item for season and year filters: ToString provides the displayed text, and ID is
    ''' passed as is to the list query, with Nothing for "All".
    ''' </summary>
    Private Class SeasonYear

        ' public Members
        Public ID As Object
        Public Description As String

        ' public Methods
        Public Sub New(ByVal ID As Object, ByVal Description As String)
            Me.ID = ID
            Me.Description = Description
        End Sub

        Public Overrides Function ToString() As String
            Return Me.Description
        End Function
    End Class


End Class
