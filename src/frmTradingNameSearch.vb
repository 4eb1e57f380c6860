' Shows trading names (organisations), their farms and their paddocks as a collapsible tree in a
' flex grid, and opens add and edit dialogs from that tree. loadTNList rebuilds the grid from the
' shared data context in four steps: addTNRow adds one leaf row per paddock, GroupBy inserts
' trading-name and then farm node rows above each run of equal IDs, getTNDetail fills in the node
' totals, and setCollapsedView folds every node. The search text in _mSearch filters which leaf
' rows are added. Every dialog that closes with OK triggers a full reload through loadTNList.
Imports DevComponents.DotNetBar
Imports SoilMate.Data
Imports SoilMate.Linq

Partial Public Class frmTradingNameSearch
    ''' <summary>
    ''' Holds the values getTNDetail reads for a node row: the ID, the name, the two dates and the
    ''' count of child units.
    ''' </summary>
    Private Class OrgDetail
        Public ID As Int32
        Public Name As String
        Public DateCreated As DateTime
        Public DateModified As DateTime
        Public OrgUnitCount As Int32
    End Class
    ''' <summary>
    ''' Scratch reference that the Load handler reuses while it registers each named grid style.
    ''' </summary>
    Private _cs As C1.Win.C1FlexGrid.CellStyle
    ''' <summary>
    ''' One data context serves the whole life of the form, and both loadTNList and getTNDetail
    ''' query through it.
    ''' </summary>
    Private _smDB As New SoilMate_LinqDataContext(g_connectionString)
    ''' <summary>
    ''' At load, a non-null value puts the search controls in their filtered state. The clear button
    ''' resets it to Nothing.
    ''' </summary>
    Private _mLTFilter As Int32? = Nothing

    ''' <summary>
    ''' Passed to getTNDetail as a plain Int32, where its values match Case 1, 2 and 3.
    ''' </summary>
    Private Enum OrgType
        TradingName = 1
        Farm = 2
        Paddock = 3
    End Enum

    ''' <summary>
    ''' Stored in the HasButton column of node rows. Farm marks a trading-name node, whose add
    ''' button adds a farm. Paddock marks a farm node, whose add button adds a paddock.
    ''' </summary>
    Private Enum CellButtonType
        Farm = 1
        Paddock = 2
    End Enum

    ''' <summary>
    ''' Column positions used to index the grid. They must match the grid's column layout, or values
    ''' land in the wrong cells.
    ''' </summary>
    Private Enum TNGridColIndex
        TreeTag = 0
        TradingName = 1
        FarmName = 2
        PaddockName = 3
        Area = 4
        OrgUnits = 5
        DateCreated = 6
        DateModified = 7
        AddButton = 8
        TradingNameID = 9
        FarmID = 10
        PaddockID = 11
        HasButton = 12
    End Enum

#Region " Properties "
    Public Property LTFilter As Int32?
        Get
            Return _mLTFilter
        End Get
        Set(value As Int32?)
            _mLTFilter = value
        End Set
    End Property
    ''' <summary>
    ''' Current search text. An empty string means addTNRow adds every row; btnSearch sets it and
    ''' btnSearchClear empties it.
    ''' </summary>
    Dim _mSearch As String = ""
#End Region

    ''' <summary>
    ''' Styles are registered before the first load because GroupBy applies the "underlined" style
    ''' to node rows by name.
    ''' </summary>
    Private Sub frmTradingNameSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _cs = Me.grid_TN.Styles.Add("Gray")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("na_icon")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = Me.grid_TN.Styles.Add("Red")
        _cs.BackColor = Color.Red

        _cs = Me.grid_TN.Styles.Add("options")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("gear_wheel")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = Me.grid_TN.Styles.Add("add")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("add_icon")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = Me.grid_TN.Styles.Add("attached")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("result_attach")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = Me.grid_TN.Styles.Add("matched")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("Test_tubes")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        _cs = Me.grid_TN.Styles.Add("NoImageBG")
        _cs.BackgroundImage = Nothing

        _cs = Me.grid_TN.Styles.Add("underlined")
        _cs.ForeColor = Color.Blue
        _cs.Font = New Font("verdana", 8.25, FontStyle.Underline)

        _cs = Me.grid_TN.Styles.Add("Recommendation")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("recommendation")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        ' Only the filter-button state depends on LTFilter; the list itself is loaded the same way
        ' in both cases.
        If _mLTFilter IsNot Nothing Then
            setFilterButtons(True)
        Else
            setFilterButtons(False)
        End If

        loadTNList()

    End Sub

    ''' <summary>
    ''' Returns Nothing for an unknown ID, for type 3 and for any type other than 1 or 2, so callers
    ''' must check the result before using it.
    ''' </summary>
    Private Function getTNDetail(ByVal pID As Int32, ByVal pOrgType As Int32) As OrgDetail
        Dim tmpOrgDetail As OrgDetail = Nothing

        Select Case pOrgType
            ' For a trading name, OrgUnitCount is the organisation's farm count.
            Case 1
                Dim qryOrgDetail = (From x In _smDB.Organisations
                                Where x.OrganisationID = pID _
                                Select ID = x.OrganisationID, Name = x.OrganisationName, DateCreated = x.DateCreated, _
                                DateModified = x.DateModified, OrgUnitCount = x.Farms.Count).FirstOrDefault()

                If qryOrgDetail IsNot Nothing Then
                    tmpOrgDetail = New OrgDetail
                    With tmpOrgDetail
                        .ID = qryOrgDetail.ID
                        .Name = qryOrgDetail.Name
                        .DateCreated = qryOrgDetail.DateCreated
                        .DateModified = qryOrgDetail.DateModified
                        .OrgUnitCount = qryOrgDetail.OrgUnitCount
                    End With
                End If
            Case 2
                ' Reaches the farm through its paddocks and takes the first match, so OrgUnitCount
                ' is the farm's paddock count. A farm with no paddocks matches no row and yields
                ' Nothing.
                Dim qryOrgDetail = (From x In _smDB.Paddocks.OrderBy(Function(x) x.Farm.Organisation.OrganisationName)
                                Where x.Farm.FarmID = pID _
                                Select ID = x.Farm.FarmID, Name = x.Farm.FarmName, DateCreated = x.Farm.DateCreated, _
                                DateModified = x.Farm.DateModified, OrgUnitCount = x.Farm.Paddocks.Count).FirstOrDefault()

                If qryOrgDetail IsNot Nothing Then
                    tmpOrgDetail = New OrgDetail
                    With tmpOrgDetail
                        .ID = qryOrgDetail.ID
                        .Name = qryOrgDetail.Name
                        .DateCreated = qryOrgDetail.DateCreated
                        .DateModified = qryOrgDetail.DateModified
                        .OrgUnitCount = qryOrgDetail.OrgUnitCount
                    End With
                End If
            ' Paddock detail is not read here, so this case falls through and returns Nothing.
            Case 3
        End Select
        Return tmpOrgDetail
    End Function

    ''' <summary>
    ''' Walks the data rows in order and inserts a node row at the given level each time the ID in
    ''' columnID differs from the ID of the previous data row. The rows must therefore already be
    ''' sorted so that equal IDs sit together.
    ''' </summary>
    Private Sub GroupBy(ByVal columnName As String, ByVal level As Integer, ByVal columnID As String)
        ' Starts as Nothing, so a leading run of rows whose ID is also Nothing gets no node.
        Dim currentGroup As Object = Nothing
        Dim i As Integer

        ' Each inserted node adds a row, so the end is read again on every pass (a For would stop short of the last rows).
        i = grid_TN.Rows.Fixed
        While i < grid_TN.Rows.Count
            ' Skipping node rows lets the farm pass step over the trading-name nodes added by the
            ' first pass without breaking its runs.
            If Not grid_TN.Rows(i).IsNode Then
                Dim data As Object = grid_TN(i, columnName)  'Value on which to insert
                Dim dataID As Object = grid_TN(i, columnID)  'Value on which to insert

                'Is the data current or different then before?
                If Not Object.Equals(dataID, currentGroup) Then
                    ' The new node takes index i and pushes the data row down to i+1. The i += 1
                    ' below then lands on that same data row, which now matches currentGroup and
                    ' gets no second node.
                    grid_TN.Rows.InsertNode(i, level)

                    ' Farm nodes are labelled with four leading spaces and carry the Paddock
                    ' button type. Trading-name nodes carry the Farm button type. Both get the
                    ' underlined link style in the TradingName column.
                    If columnName.ToLower = "farmname" Then
                        grid_TN(i, grid_TN.Cols.Fixed) = "    " & data
                        grid_TN(i, TNGridColIndex.FarmID) = dataID
                        grid_TN(i, TNGridColIndex.HasButton) = CellButtonType.Paddock
                        setCellStyle(i, TNGridColIndex.TradingName, "underlined")
                    Else
                        ' The node label goes in the first non-fixed column.
                        grid_TN(i, grid_TN.Cols.Fixed) = LTrim(data)
                        grid_TN(i, TNGridColIndex.TradingNameID) = dataID
                        grid_TN(i, TNGridColIndex.HasButton) = CellButtonType.Farm
                        setCellStyle(i, TNGridColIndex.TradingName, "underlined")
                    End If
                    currentGroup = dataID
                End If
            End If
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Lists each paddock under its farm and trading name (a farm without paddocks and a trading
    ''' name without farms get a row of their own), keeping rows where any of the three names
    ''' contains the search text. The rows are then grouped into collapsed trading-name and farm
    ''' nodes, each showing its unit count and dates.
    ''' </summary>
    Private Sub loadTNList()
        Me.Cursor = Cursors.WaitCursor
        ' Setting the row count back to the fixed rows drops every data row and node row from the
        ' previous load.
        grid_TN.Rows.Count = grid_TN.Rows.Fixed

        ' Sorting by name and then by ID at every level keeps rows with the same trading name or
        ' farm adjacent, which GroupBy requires.
        Dim orgs = (From x In _smDB.Organisations Order By x.OrganisationName, x.OrganisationID Select x).ToList
        For Each tradingName In orgs
            Dim farms = (From x In tradingName.Farms Order By x.FarmName, x.FarmID Select x).ToList
            ' A trading name with no farms, or a farm with no paddocks, still gets one row, so it
            ' can appear in the tree and be given children.
            If farms.Count = 0 Then addTNRow(tradingName, Nothing, Nothing)
            For Each farm In farms
                Dim paddocks = (From x In farm.Paddocks Order By x.PaddockName, x.PaddockID Select x).ToList
                If paddocks.Count = 0 Then addTNRow(tradingName, farm, Nothing)
                For Each paddock In paddocks
                    addTNRow(tradingName, farm, paddock)
                Next
            Next
        Next

        ' Trading names are grouped first at level 0, then farms at level 1. Example: A with farm
        ' F1 (paddocks P1 and P2) and farm F2 (no paddocks) gives the rows A, F1, P1, P2, F2, then
        ' the F2 leaf row.
        GroupBy("TradingName", 0, "TradingNameID")
        GroupBy("FarmName", 1, "FarmID")

        ' Only node rows get totals. The HasButton value tells a trading-name node (Farm) from a
        ' farm node (Paddock).
        For i As Integer = grid_TN.Rows.Fixed To grid_TN.Rows.Count - 1
            If grid_TN.Rows(i).IsNode Then
                Dim detail As OrgDetail
                If grid_TN(i, TNGridColIndex.HasButton) = CellButtonType.Farm Then
                    detail = getTNDetail(grid_TN(i, TNGridColIndex.TradingNameID), OrgType.TradingName)
                Else
                    detail = getTNDetail(grid_TN(i, TNGridColIndex.FarmID), OrgType.Farm)
                End If
                ' When getTNDetail returns Nothing, for example for a farm without paddocks, the
                ' node's count and date cells stay empty.
                If detail IsNot Nothing Then
                    grid_TN(i, TNGridColIndex.OrgUnits) = detail.OrgUnitCount
                    grid_TN(i, TNGridColIndex.DateCreated) = detail.DateCreated
                    grid_TN(i, TNGridColIndex.DateModified) = detail.DateModified
                End If
            End If
        Next

        ' Folding runs last, after all nodes exist, so the tree always opens collapsed after any
        ' reload.
        setCollapsedView()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one leaf row. farm and paddock may be Nothing, and then their columns stay empty. The
    ''' ID columns are what GroupBy later compares.
    ''' </summary>
    Private Sub addTNRow(ByVal tradingName As Linq.Organisation, ByVal farm As Linq.Farm, ByVal paddock As Linq.Paddock)
        ' When a search is set, the row is kept if any supplied name contains the text, ignoring
        ' case. Example: the search "oak" keeps a paddock named "Oakridge" even if its farm and
        ' trading name do not match.
        If _mSearch <> "" Then
            Dim found As Boolean = tradingName.OrganisationName.IndexOf(_mSearch, StringComparison.OrdinalIgnoreCase) >= 0
            If farm IsNot Nothing Then found = found Or farm.FarmName.IndexOf(_mSearch, StringComparison.OrdinalIgnoreCase) >= 0
            If paddock IsNot Nothing Then found = found Or paddock.PaddockName.IndexOf(_mSearch, StringComparison.OrdinalIgnoreCase) >= 0
            If Not found Then Exit Sub
        End If

        Dim row As C1.Win.C1FlexGrid.Row = grid_TN.Rows.Add()
        row(TNGridColIndex.TradingName) = tradingName.OrganisationName
        row(TNGridColIndex.TradingNameID) = tradingName.OrganisationID
        If farm IsNot Nothing Then
            row(TNGridColIndex.FarmName) = farm.FarmName
            row(TNGridColIndex.FarmID) = farm.FarmID
        End If
        ' Leaf rows take area and dates from the paddock. Node rows get their dates later from
        ' getTNDetail.
        If paddock IsNot Nothing Then
            row(TNGridColIndex.PaddockName) = paddock.PaddockName
            row(TNGridColIndex.PaddockID) = paddock.PaddockID
            row(TNGridColIndex.Area) = paddock.Area
            row(TNGridColIndex.DateCreated) = paddock.DateCreated
            row(TNGridColIndex.DateModified) = paddock.DateModified
        End If
    End Sub

    ''' <summary>
    ''' Collapses every node below the fixed rows, so only the trading-name nodes stay visible.
    ''' </summary>
    Private Sub setCollapsedView()
        ' Collapse all nodes
        For Each r As C1.Win.C1FlexGrid.Row In Me.grid_TN.Rows
            If r.Index >= grid_TN.Rows.Fixed Then
                If r.IsNode Then
                    With r.Node
                        .Expanded = False
                    End With
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' pStyle must be the name of a style registered in the Load handler.
    ''' </summary>
    Private Sub setCellStyle(ByVal pRow As Int32, ByVal pCol As Int32, ByVal pStyle As String)
        Dim rg As C1.Win.C1FlexGrid.CellRange
        rg = grid_TN.GetCellRange(pRow, pCol)
        rg.Style = grid_TN.Styles.Item(pStyle)
    End Sub

    ''' <summary>
    ''' Maps a filled and an ordered quantity to a status label. Example: 5 of 3 gives "Overfill", 2
    ''' of 3 "Partially Filled", 3 of 3 "Filled", 0 of 3 "Unfilled", and -1 of 3 falls through to
    ''' "Unknown".
    ''' </summary>
    Private Function getPOStatusDesc(ByVal pFillQty As Int32, ByVal pOrderQty As Int32) As String
        Dim s As String = "Unknown"
        If pFillQty > pOrderQty Then
            s = "Overfill"
        ElseIf pFillQty < pOrderQty And pFillQty > 0 Then
            s = "Partially Filled"
        ElseIf pFillQty = pOrderQty Then
            s = "Filled"
        ElseIf pFillQty = 0 Then
            s = "Unfilled"
        End If

        Return s
    End Function

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' An empty search box does nothing, so the filtered state is entered only with real text.
        If txtSearch.Text = "" Then Exit Sub

        setFilterButtons(True)
        _mSearch = txtSearch.Text

        loadTNList()

    End Sub

    ''' <summary>
    ''' Resets the search text and LTFilter together, then reloads the full list.
    ''' </summary>
    Private Sub btnSearchClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchClear.Click
        setFilterButtons(False)
        txtSearch.Text = ""
        _mSearch = ""
        _mLTFilter = Nothing
        loadTNList()

    End Sub

    ''' <summary>
    ''' In the filtered state the search box and the search button are locked, so the only way to
    ''' change the search is to clear it first.
    ''' </summary>
    Private Sub setFilterButtons(ByVal pIsFiltered As Boolean)
        If pIsFiltered Then
            btnSearch.Enabled = False
            btnSearchClear.Enabled = True
            txtSearch.Enabled = False
        Else
            btnSearch.Enabled = True
            btnSearchClear.Enabled = False
            txtSearch.Enabled = True
        End If
    End Sub

    Private Sub grid_TN_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_TN.BeforeEdit
        ' Clears the editor button first, so only add-button cells on marked node rows show a
        ' button.
        Me.grid_TN.CellButtonImage = Nothing
        Me.grid_TN.ComboList = Nothing
        Dim R As C1.Win.C1FlexGrid.Row = Me.grid_TN.Rows(e.Row)

        If R.Index >= Me.grid_TN.Rows.Fixed Then
            Select Case e.Col
                Case TNGridColIndex.AddButton
                    If R.Item("hasButton") Is Nothing = False Then
                        If R.Item("hasButton") = CellButtonType.Farm Then
                            Me.grid_TN.CellButtonImage = My.Resources.ResourceManager.GetObject("Farm")
                            ' The "..." combo list makes the grid show a cell button, and clicking
                            ' it raises CellButtonClick.
                            Me.grid_TN.ComboList = "..."
                        ElseIf R.Item("hasButton") = CellButtonType.Paddock Then
                            Me.grid_TN.CellButtonImage = My.Resources.ResourceManager.GetObject("Paddock")
                            Me.grid_TN.ComboList = "..."
                        End If
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Opens an add dialog keyed to the node's parent: a new farm under the trading-name ID, or a
    ''' new paddock under the farm ID. It reloads the list after OK.
    ''' </summary>
    Private Sub grid_TN_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_TN.CellButtonClick
        Dim R As C1.Win.C1FlexGrid.Row = Me.grid_TN.Rows(e.Row)

        If R.Index >= Me.grid_TN.Rows.Fixed Then
            Select Case e.Col
                Case TNGridColIndex.AddButton
                    If R.Item("hasButton") Is Nothing = False Then
                        Dim f As New Form()
                        Select Case CInt(R.Item("hasButton"))
                            Case CellButtonType.Farm
                                Dim tmpFarm As New Data.Farm(Data.Farm.KeyCols.OrganisationID, R.Item("tradingNameID"))
                                f = tmpFarm.formDetail(Data.EditModes.Add, Nothing)
                            Case CellButtonType.Paddock
                                Dim tmpPaddock As New Data.Paddock(Data.Paddock.KeyCols.FarmID, R.Item("farmID"))
                                f = tmpPaddock.formDetail(Data.EditModes.Add, Nothing)
                            ' Any other button type leaves without showing a dialog.
                            Case Else
                                Exit Sub
                        End Select
                        Dim r2 As System.Windows.Forms.DialogResult = Nothing
                        r2 = f.ShowDialog()
                        If r2 = Windows.Forms.DialogResult.OK Then

                            loadTNList()

                        End If
                    End If

            End Select
            ' Clears the button image so that it does not carry over to the next edit.
            Me.grid_TN.CellButtonImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Row 0 is skipped because mr &gt; 0. In the TradingName column a click edits the node's
    ''' record; in the PaddockName column it edits the paddock on that leaf row.
    ''' </summary>
    Private Sub grid_TN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_TN.Click
        Dim mr As Int32 = Me.grid_TN.MouseRow
        Dim mc As Int32 = Me.grid_TN.MouseCol

        If mr > 0 Then
            Dim R As C1.Win.C1FlexGrid.Row = Me.grid_TN.Rows(mr)

            Select Case mc
                Case TNGridColIndex.TradingName

                    ' Only node rows have hasButton set, so clicks on leaf rows in this column do
                    ' nothing.
                    If R.Item("hasButton") Is Nothing = False And R.Item("tradingName") Is Nothing = False Then

                        Dim f As New Form
                        Dim r1 As System.Windows.Forms.DialogResult = Nothing

                        Select Case CInt(R.Item("hasButton"))
                            ' A Paddock-type node is a farm node, so its farm is opened for
                            ' editing under its trading name.
                            Case CellButtonType.Paddock
                                Dim tmpFarm As New Data.Farm(Data.Farm.KeyCols.OrganisationID, R.Item("tradingNameID"))
                                f = tmpFarm.formDetail(EditModes.Edit, R.Item("farmID"))

                            ' A Farm-type node is a trading-name node, so the organisation itself
                            ' is opened for editing.
                            Case CellButtonType.Farm
                                Dim tmpOrg As New Data.Organisation
                                tmpOrg.loadDetail(Data.EditModes.Edit, R.Item("tradingNameID"))
                                f = New frmDetailOrganisation(tmpOrg)
                            Case Else
                                f = Nothing
                        End Select

                        If f Is Nothing = False Then
                            r1 = f.ShowDialog
                            If r1 = Windows.Forms.DialogResult.OK Then
                                loadTNList()
                            End If

                        End If
                    End If
                ' Requires a paddock name, so clicks on farm-only or trading-name-only leaf rows
                ' and on node rows are ignored.
                Case TNGridColIndex.PaddockName

                    If R.Item("paddockName") Is Nothing = False Then

                        Dim f As New Form
                        Dim r1 As System.Windows.Forms.DialogResult = Nothing

                        Dim tmpPaddock As New Data.Paddock(Data.Paddock.KeyCols.FarmID, R.Item("farmID"))
                        f = tmpPaddock.formDetail(EditModes.Edit, R.Item("paddockID"))


                        r1 = f.ShowDialog
                        If r1 = Windows.Forms.DialogResult.OK Then
                            loadTNList()
                        End If
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Gives the hand cursor and a tooltip to the same cells that the click handlers act on. Every
    ''' other cell gets the default cursor and an empty tooltip.
    ''' </summary>
    Private Sub grid_TN_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grid_TN.MouseMove
        Dim ht As C1.Win.C1FlexGrid.HitTestInfo = grid_TN.HitTest(e.X, e.Y)
        Dim R As C1.Win.C1FlexGrid.Row


        ' Fixed rows reset the cursor and tooltip.
        If ht.Row >= Me.grid_TN.Rows.Fixed Then
            R = Me.grid_TN.Rows(ht.Row)
            Select Case ht.Column
                Case TNGridColIndex.TradingName
                    ' Only node rows carry a button type, so only they show the link cursor here.
                    If R.Item("hasButton") = CellButtonType.Paddock Or R.Item("hasButton") = CellButtonType.Farm Then
                        grid_TN.Cursor = Cursors.Hand
                        C1SuperTooltip1.SetToolTip(grid_TN, "Modify " & IIf(R.Item("hasButton") = CellButtonType.Paddock, " farm", " trading name"))
                    Else
                        grid_TN.Cursor = Cursors.Default
                        C1SuperTooltip1.SetToolTip(grid_TN, "")
                    End If
                Case TNGridColIndex.AddButton
                    If R.Item("hasButton") = CellButtonType.Paddock Or R.Item("hasButton") = CellButtonType.Farm Then
                        grid_TN.Cursor = Cursors.Hand
                        C1SuperTooltip1.SetToolTip(grid_TN, "Add " & IIf(R.Item("hasButton") = CellButtonType.Paddock, " paddock", " farm"))
                    Else
                        grid_TN.Cursor = Cursors.Default
                        C1SuperTooltip1.SetToolTip(grid_TN, "")
                    End If
                Case TNGridColIndex.PaddockName
                    grid_TN.Cursor = Cursors.Hand
                    C1SuperTooltip1.SetToolTip(grid_TN, "Modify paddock")
                Case Else
                    grid_TN.Cursor = Cursors.Default
                    C1SuperTooltip1.SetToolTip(grid_TN, "")
            End Select
        Else
            grid_TN.Cursor = Cursors.Default
            C1SuperTooltip1.SetToolTip(grid_TN, "")
        End If
    End Sub

    Private Sub biClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles biClose.Click
        ' The main ribbon is told by window title which MDI child is closing, before the form
        ' itself closes.
        g_frmMainRibbon.closeMDIChild(Me.Text)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens an empty organisation in add mode and rebuilds the tree after OK, so the new trading
    ''' name appears in sorted order.
    ''' </summary>
    Private Sub btnAddOrg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOrg.Click
        Dim tmpOrg As New Data.Organisation
        tmpOrg.loadDetail(Data.EditModes.Add, Nothing)
        Dim f As New frmDetailOrganisation(tmpOrg)

        Dim r1 As System.Windows.Forms.DialogResult = Nothing
        r1 = f.ShowDialog()

        If r1 = Windows.Forms.DialogResult.OK Then
            loadTNList()
        End If
    End Sub
End Class
