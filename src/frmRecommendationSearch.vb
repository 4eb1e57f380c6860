' Form that lists recommendations in a grid, filters them by a search text, opens one for editing
' from its name cell, and deletes or reassigns the rows ticked in the delete column. Load
' registers named cell styles, sets the search buttons from _mLTFilter, fills the grid through
' loadLTList, then setAddEdit locks editing for limited-access users. Search, clear, refresh,
' delete and change-owner all end by calling loadLTList again, which rebuilds every row from _smDB
' using _mSearch. Closing the form reloads the workflow form.
Partial Public Class frmRecommendationSearch
    ''' <summary>
    ''' Scratch reference reused while each named style is added in Load; later code finds styles by
    ''' name through grid_R.Styles, not through this field.
    ''' </summary>
    Private _cs As C1.Win.C1FlexGrid.CellStyle
    ''' <summary>
    ''' Single data context for the form's lifetime, built from the global connection string; every
    ''' list query and lookup in loadLTList and isParent goes through it.
    ''' </summary>
    Private _smDB As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
    ''' <summary>
    ''' Only read in Load to choose the search button state and reset by the clear button; no shown
    ''' code sets it to a value.
    ''' </summary>
    Private _mLTFilter As Integer? = Nothing
    ''' <summary>
    ''' Case-insensitive substring filter for loadLTList; an empty string means every recommendation
    ''' is listed.
    ''' </summary>
    Private _mSearch As String = ""

    ''' <summary>
    ''' Column positions in grid_R, which rows are written by, so the order must match the grid's
    ''' columns. With DepthTree = 0, delete is 1 and Name is 2, the column the click and mouse-move
    ''' handlers test.
    ''' </summary>
    Private Enum RGridColIndex
        DepthTree = 0
        delete
        Name
        Evaluation
        Barcode
        TradingName
        Farm
        Paddock
        Adviser
        Created
        RecommendationID
        Modified
        AdviserID
    End Enum
    ''' <summary>
    ''' Values run All = 1, Matched = 2, Unmatched = 3.
    ''' </summary>
    Private Enum POFilterType
        All = 1
        Matched
        Unmatched
    End Enum

    Private Sub frmRecommendationSearch_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Refreshes the workflow form so deletions or owner changes made here show there.
        g_frmWorkFlow.reloadData()
    End Sub
    Private Sub frmRecommendationSearch_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'Grid Styles
        _cs = Me.grid_R.Styles.Add("Gray")
        ' Each style is created by name and then configured through _cs; of these, setCellStyle is
        ' only called with "underlined", on the Name column.
        With _cs
            .BackgroundImage = My.Resources.ResourceManager.GetObject("na_icon")
            .BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
        End With
        _cs = grid_R.Styles.Add("Red")
        _cs.BackColor = Color.Red
        _cs = grid_R.Styles.Add("options")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("gear_wheel")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
        _cs = grid_R.Styles.Add("attached")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("result_attach")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
        _cs = grid_R.Styles.Add("matched")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("Test_tubes")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
        _cs = grid_R.Styles.Add("NoImageBG")
        _cs.BackgroundImage = Nothing
        _cs = grid_R.Styles.Add("underlined")
        _cs.ForeColor = Color.Blue
        _cs.Font = New Font("verdana", 8.25, FontStyle.Underline)
        _cs = grid_R.Styles.Add("Recommendation")
        _cs.BackgroundImage = My.Resources.ResourceManager.GetObject("recommendation")
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
        _cs = grid_R.Styles.Add("OthAdviser")
        _cs.ForeColor = Color.Maroon
        _cs = grid_R.Styles.Add("ChkOthAdviser")
        ' Overlay display draws this style over the cell's normal content instead of replacing it.
        _cs.Display = C1.Win.C1FlexGrid.DisplayEnum.Overlay

        ' The search box and buttons start locked only when a filter value is already present.
        If _mLTFilter.HasValue Then
            setFilterButtons(True)
        Else
            setFilterButtons(False)
        End If

        ' The grid is filled before setAddEdit, which then disables editing of the delete column
        ' for limited-access users.
        loadLTList()
        setAddEdit()

    End Sub

    ''' <summary>
    ''' Lists the recommendations, newest first, one row each with the evaluation, barcode and
    ''' location of its first evaluated lab test (or, without one, of its first evaluation's section), keeping rows where the name, barcode, trading
    ''' name, farm or paddock contains the search text.
    ''' </summary>
    Private Sub loadLTList()
        Dim dataUtil As New Data.DataUtil
        Me.Cursor = Cursors.WaitCursor
        ' Setting the count back to the fixed rows drops all data rows but keeps the header, so
        ' each call rebuilds the list from scratch.
        grid_R.Rows.Count = grid_R.Rows.Fixed

        ' All recommendations are fetched, newest change first; the search test runs afterwards in
        ' memory because barcode, farm and paddock come from related rows.
        Dim recommendations = (From x In _smDB.Recommendations Order By x.DateModified Descending Select x).ToList
        For Each reco In recommendations
            ' The evaluation with the lowest ID that has a lab test decides the row's barcode and
            ' location, read along LabTest, PaddockSection, ManagementZone, Paddock, Farm and
            ' Organisation.
            Dim recoEval = (From x In reco.RecommendationEvaluations Where x.LabTest IsNot Nothing Order By x.RecommendationEvaluationID Select x).FirstOrDefault
            Dim barcode As String = "", tradingName As String = "", farm As String = "", paddock As String = "", evaluation As String = ""
            If recoEval IsNot Nothing Then
                barcode = recoEval.LabTest.Barcode
                With recoEval.LabTest.PaddockSection.ManagementZone.Paddock
                    paddock = .PaddockName
                    farm = .Farm.FarmName
                    tradingName = .Farm.Organisation.OrganisationName
                End With
                ' The evaluation name is only filled in the lab-test case, so section-only rows
                ' show an empty evaluation.
                If recoEval.Evaluation IsNot Nothing Then evaluation = recoEval.Evaluation.EvaluationName
            End If
            ' A recommendation made without a lab test is placed through its evaluation's paddock section.
            Dim sectionEval = (From x In reco.RecommendationEvaluations Where x.PaddockSectionID.HasValue Order By x.RecommendationEvaluationID Select x).FirstOrDefault
            If recoEval Is Nothing AndAlso sectionEval IsNot Nothing Then
                ' Single throws if no section, or more than one, has this ID; the exception is not
                ' caught here.
                With _smDB.PaddockSections.Single(Function(x) x.PaddockSectionID = sectionEval.PaddockSectionID.Value).ManagementZone.Paddock
                    paddock = .PaddockName
                    farm = .Farm.FarmName
                    tradingName = .Farm.Organisation.OrganisationName
                End With
            End If

            ' Example: a search of "north" keeps a row whose farm is "North Block", since the
            ' comparison ignores case; Nothing fields are skipped, and rows with no match are left
            ' out of the grid.
            If _mSearch <> "" Then
                Dim found As Boolean = False
                For Each s As String In New String() {reco.RecommendationName, barcode, tradingName, farm, paddock}
                    If s IsNot Nothing AndAlso s.IndexOf(_mSearch, StringComparison.OrdinalIgnoreCase) >= 0 Then found = True
                Next
                If Not found Then Continue For
            End If

            Dim row As C1.Win.C1FlexGrid.Row = grid_R.Rows.Add()
            ' Every new row starts unticked, so delete and change-owner act only on rows ticked
            ' after this load.
            row(RGridColIndex.delete) = False
            row(RGridColIndex.Name) = reco.RecommendationName
            row(RGridColIndex.Evaluation) = evaluation
            row(RGridColIndex.Barcode) = barcode
            row(RGridColIndex.TradingName) = tradingName
            row(RGridColIndex.Farm) = farm
            row(RGridColIndex.Paddock) = paddock
            ' The adviser name is looked up once per row from vw_Adviser_List by AdviserID.
            row(RGridColIndex.Adviser) = dataUtil.getRefText("vw_Adviser_List", "AdviserID", reco.AdviserID, "Name")
            row(RGridColIndex.Created) = reco.DateCreated
            row(RGridColIndex.RecommendationID) = reco.RecommendationID
            row(RGridColIndex.Modified) = reco.DateModified
            row(RGridColIndex.AdviserID) = reco.AdviserID
            ' Blue underline marks the Name cell as the one that opens the detail form on click.
            setCellStyle(row.Index, RGridColIndex.Name, "underlined")
        Next
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' For limited-access users, disables adding, owner change, deleting and the tick column, so no
    ''' rows can be marked; nothing shown re-enables them.
    ''' </summary>
    Private Sub setAddEdit()
        If g_currentUserLimitedAccess Then
            btnAddReco.Enabled = False
            btnChangeOwner.Enabled = False
            biDelete.Enabled = False

            grid_R.Cols(RGridColIndex.delete).AllowEditing = False

        End If
    End Sub
    ''' <summary>
    ''' True when at least one prelogged lab test names pLTPID as its ParentLabTestPreloggedID.
    ''' </summary>
    Private Function isParent(ByVal pLTPID As Integer) As Boolean
        Dim tempResult As Boolean = False
        Dim temChildLtp = _smDB.LabTestPreloggeds.Where(Function(x) x.ParentLabTestPreloggedID = pLTPID).Select(Function(x) x).FirstOrDefault
        If temChildLtp IsNot Nothing Then
            tempResult = True
        End If
        Return tempResult
    End Function
    ''' <summary>
    ''' Turns each data row into a tree node from its labtestpreloggedid and association cells; any
    ''' exception ends the pass silently, leaving earlier rows as already set.
    ''' </summary>
    Private Sub drawSampleTree()
        Try
            Dim tempLTID As Integer? = Nothing
            For Each r As C1.Win.C1FlexGrid.Row In grid_R.Rows
                If r.Index < Me.grid_R.Rows.Fixed Then Continue For
                If tempLTID <> r.Item("labtestpreloggedid") Then
                    tempLTID = r.Item("labtestpreloggedid")
                End If

                If r.Index >= Me.grid_R.Rows.Fixed Then
                    ' Example: ID 5 with association 5 and a child gets level 0; ID 7 with
                    ' association 5 gets level 1; ID 5 with association 5 and no child also gets
                    ' level 0.
                    If r.Item("labtestpreloggedid") = r.Item("association") And isParent(r.Item("labtestpreloggedid")) Then
                        r.IsNode = True
                        r.Node.Level = 0
                    Else
                        If r.Item("LabTestPreloggedID") <> r.Item("association") Then
                            r.IsNode = True
                            r.Node.Level = 1
                        Else
                            r.IsNode = True
                            r.Node.Level = 0
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns the node level of the first row whose labtestpreloggedID equals pLTPID; rows that
    ''' throw are skipped, and with no match the function returns the Integer default of 0.
    ''' </summary>
    Private Function getParentLevel(ByVal pLTPID As Integer) As Integer
        For Each r In grid_R.Rows
            Try
                If r("labtestpreloggedID") = pLTPID Then
                    r.Node.Level = r.Node.Level
                    Return r.Node.Level
                End If
            Catch ex As Exception
            End Try
        Next
    End Function

    ''' <summary>
    ''' Styles one cell, or the rectangle up to pRow2, pCol2 when both are given; the style name
    ''' must already exist in grid_R.Styles.
    ''' </summary>
    Private Sub setCellStyle(ByVal pRow As Integer, ByVal pCol As Integer, ByVal pStyle As String, Optional ByVal pRow2 As Integer? = Nothing, Optional ByVal pCol2 As Integer? = Nothing)
        Dim tCellRange As C1.Win.C1FlexGrid.CellRange = grid_R.GetCellRange(pRow, pCol)
        If pCol2.HasValue And pRow2.HasValue Then
            tCellRange = grid_R.GetCellRange(pRow, pCol, pRow2, pCol2)
        End If
        tCellRange.Style = grid_R.Styles(pStyle)
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        ' An empty search box does nothing; otherwise the box and button stay locked until Clear
        ' is pressed.
        If txtSearch.Text <> "" Then
            setFilterButtons(True)
            _mSearch = txtSearch.Text
            loadLTList()
        End If
    End Sub

    Private Sub btnSearchClear_Click(sender As System.Object, e As System.EventArgs) Handles btnSearchClear.Click
        ' Clearing resets both the text filter and _mLTFilter before the full list is reloaded.
        setFilterButtons(False)
        txtSearch.Text = ""
        _mSearch = ""
        _mLTFilter = Nothing
        loadLTList()
    End Sub
    ''' <summary>
    ''' The search and clear buttons are always in opposite states, so only one action is offered at
    ''' a time.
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

    Private Sub grid_R_Click(sender As System.Object, e As System.EventArgs) Handles grid_R.Click
        Dim cRow As Integer = grid_R.MouseRow
        Dim cCol As Integer = grid_R.MouseCol
        ' MouseRow is 0 on the header row and negative outside the rows, so only data rows react.
        If (cRow > 0) Then
            Dim r As C1.Win.C1FlexGrid.Row = grid_R.Rows(cRow)
            Select Case cCol
                ' Column 2 is RGridColIndex.Name, the underlined cell.
                Case 2
                    Dim tReco As New Data.Recommendation
                    ' The detail form is created in Edit mode for this row's RecommendationID and
                    ' shown as a maximized child of the main ribbon window.
                    Dim tFrm As frmDetailRecommendation = CType(tReco.formDetail(Data.EditModes.Edit, CLng(r.Item("recommendationid"))), frmDetailRecommendation)
                    tFrm.WindowState = FormWindowState.Maximized
                    tFrm.MdiParent = g_frmMainRibbon
                    tFrm.Show()
                    For Each tChild As Form In g_frmMainRibbon.MdiChildren
                        tChild.WindowState = FormWindowState.Minimized
                        tChild.WindowState = FormWindowState.Maximized
                    Next
                Case Else
            End Select
        End If
    End Sub

    Private Sub grid_R_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grid_R.MouseMove

        Dim cRow As Integer = grid_R.MouseRow
        Dim cCol As Integer = grid_R.MouseCol
        ' The cursor is left as it was when the pointer is over the header or outside the rows.
        If (cRow > 0) Then
            Dim r As C1.Win.C1FlexGrid.Row = grid_R.Rows(cRow)
            Select Case cCol
                ' Hand cursor over the Name column matches its link-like underlined style.
                Case 2
                    grid_R.Cursor = Cursors.Hand
                Case Else
                    grid_R.Cursor = Cursors.Default
            End Select
        End If

    End Sub

    Private Sub biClose_Click(sender As System.Object, e As System.EventArgs) Handles biClose.Click
        Me.Close()
    End Sub

    Private Sub btnAddReco_Click(sender As System.Object, e As System.EventArgs) Handles btnAddReco.Click
        ' The list offered is built from prelogged lab tests in the Matched list mode.
        Dim tLTP As New Data.LabTestPrelogged(Data.LabTestPrelogged.ListModes.Matched)
        Dim tID As Integer = getSelectedID(tLTP)
        ' getSelectedID returns -2 when the list could not be built and -1 when the user
        ' cancelled; any other value is the chosen lab test ID.
        If tID < -1 Then
            MessageBox.Show("Unable to get detail information from a selected LabTest", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf tID < 0 Then 'Cancelled
        Else
            Dim lt As New LabTest.LabTestPreloggedUtil
            lt.LabTestRecommendation(tID)
        End If
    End Sub
    ''' <summary>
    ''' Shows a list dialog filled from the explorer's columns and rows and returns the Tag of the
    ''' single selected item, -2 when columns or rows come back Nothing, or -1 when the dialog is
    ''' not confirmed with exactly one item selected.
    ''' </summary>
    Private Function getSelectedID(explorer As Data.Explorer) As Integer

        Dim tfrmListView As frmListViewSelection = Nothing
        If TypeOf explorer Is Data.Recommendation Then
            tfrmListView = New frmListViewSelection("Recommendation", True)
        ElseIf TypeOf explorer Is Data.LabTestPrelogged Then
            tfrmListView = New frmListViewSelection(CType(explorer, Data.LabTestPrelogged).NodeName, True)
        End If

        Try
        tfrmListView.Icon = Me.Icon

        Dim tColumns As Data.ExplorerListColumnCollection = explorer.getListRowsColumns()
        If Not tColumns Is Nothing Then
            For Each tExpColumn As Data.ExplorerListColumn In tColumns
                tfrmListView.lstExplorer.Columns.Add(tExpColumn.Caption, tExpColumn.Width, tExpColumn.Alignment)
            Next
        Else
            Return -2
        End If

        Dim tdtDetail As DataTable = explorer.getListRows(Nothing)
        If Not tdtDetail Is Nothing Then
            '//Add an Item to listview
            For cRow = 0 To tdtDetail.Rows.Count - 1
                ' The first column supplies the item text and the remaining columns its subitems,
                ' so the column order from getListRowsColumns sets the list layout; the Tag keeps
                ' the NodeKeyName value that is returned.
                Dim tlvItem As ListViewItem = tfrmListView.lstExplorer.Items.Add(tdtDetail.Rows(cRow)(tColumns.Item(0).Column).ToString)
                tlvItem.Tag = tdtDetail.Rows(cRow)(explorer.NodeKeyName)
                For cColumn = 1 To tColumns.Count - 1
                    tlvItem.SubItems.Add(tdtDetail.Rows(cRow)(tColumns.Item(cColumn).Column).ToString)
                Next
            Next
        Else
            Return -2
        End If

        ' Preselecting the first item lets OK be pressed without clicking a row.
        If tfrmListView.lstExplorer.Items.Count > 0 Then tfrmListView.lstExplorer.Items(0).Selected = True

        Dim tresult As Windows.Forms.DialogResult = tfrmListView.ShowDialog()
        If tresult = Windows.Forms.DialogResult.OK And tfrmListView.lstExplorer.SelectedItems.Count = 1 Then
            Return tfrmListView.lstExplorer.SelectedItems(0).Tag
        Else
            Return -1
        End If
        Finally
            ' The dialog is disposed on every return path, including the early -2 returns.
            tfrmListView.Dispose()
        End Try
    End Function

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        loadLTList()
    End Sub

    Private Sub biDelete_Click(sender As Object, e As System.EventArgs) Handles biDelete.Click
        Dim tDeleteFlag As Boolean = False
        For Each r As C1.Win.C1FlexGrid.Row In grid_R.Rows
            ' Index 0 is the header row, which is skipped; this pass only checks that at least one
            ' row is ticked.
            If r.Index > 0 Then
                If CBool(r.Item("delete")) = True Then
                    tDeleteFlag = True
                    Exit For
                End If
            End If
        Next

        If tDeleteFlag = False Then
            MsgBox("No recommendation was selected. Please select at least one recommendation to delete.", MsgBoxStyle.Information, "Recommendation")
            Exit Sub
        End If


        If MsgBox("Proceed to delete the selected recommendation(s)?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Recommendation") = MsgBoxResult.Yes Then
            Try
                Dim mrecommendationID As List(Of Integer)
                Dim tReco As New Data.Recommendation

                mrecommendationID = New List(Of Integer)
                ' Second pass collects every ticked RecommendationID for one deleteDetail call.
                For Each r As C1.Win.C1FlexGrid.Row In grid_R.Rows
                    If r.Index > 0 Then
                        If CBool(r.Item("delete")) = True Then
                            mrecommendationID.Add(CInt(r.Item("recommendationid")))
                        End If
                    End If
                Next

                ' When deleteDetail reports failure, its LastError is shown and nothing in the
                ' second database is touched.
                If Not tReco.deleteDetail(mrecommendationID, Nothing) Then
                    MsgBox("Could not delete recommendation : " & tReco.LastError, MsgBoxStyle.Critical, "Delete Recommendation")
                    Exit Sub
                End If

                Dim _connStr As String = g_connectionString
                Dim db As New WABroadacre.linq.WABroadacre_linqDataContext(_connStr)

                '//Delete linked recommendationid
                Dim _RecosoilMateIDs = db.RecommendationSoilMates.Where(Function(x) mrecommendationID.Contains(x.RecommendationID)).Select(Function(x) x.RecommendationSoilMateID).ToList
                Dim _mRWAG = db.RecommendationWBAcreGrains.Where(Function(x) _RecosoilMateIDs.Contains(x.RecommendationSoilMateID)).Select(Function(x) x).ToList
                db.RecommendationWBAcreGrains.DeleteAllOnSubmit(_mRWAG)
                ' Grain rows are submitted before pasture rows; if a later step throws, the catch
                ' shows the error while the earlier deletions stay committed.
                db.SubmitChanges()

                Dim _mRWAP = db.RecommendationWBAcrePastures.Where(Function(x) _RecosoilMateIDs.Contains(x.RecommendationSoilMateID)).Select(Function(x) x).ToList
                db.RecommendationWBAcrePastures.DeleteAllOnSubmit(_mRWAP)
                db.SubmitChanges()

                db = Nothing

                ' Passes the entity name and the full ID list after both databases are updated.
                Call SoilMate.Data.DataUtil.sendDeletionToCornerPost("Recommendation", mrecommendationID)

                MsgBox("Completed.", vbInformation + vbOKOnly, "Recommendation")
                ' Reloading clears the ticks, since rebuilt rows start unticked.
                loadLTList()

            Catch ex As Exception
                MsgBox("There was an error trying to delete the selected recommendations : " & ex.Message, vbCritical + vbOKOnly, "Recommendation")
            End Try
        End If

    End Sub

    Private Sub btnChangeOwner_Click(sender As Object, e As System.EventArgs) Handles btnChangeOwner.Click
        Dim tDeleteFlag As Boolean = False
        ' Uses the same tick column and header skip as the delete handler to require a selection.
        For Each r As C1.Win.C1FlexGrid.Row In grid_R.Rows
            If r.Index > 0 Then
                If CBool(r.Item("delete")) = True Then
                    tDeleteFlag = True
                    Exit For
                End If
            End If
        Next

        If tDeleteFlag = False Then
            MsgBox("No recommendation was selected. Please select at least one recommendation to delete.", MsgBoxStyle.Information, "Recommendation")
            Exit Sub
        End If


        If MsgBox("Proceed to set the current adviser as the owner of the selected recommendation(s)?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Recommendation") = MsgBoxResult.Yes Then
            Try
                Dim mrecommendationID As List(Of Integer)
                Dim tReco As New Data.Recommendation

                mrecommendationID = New List(Of Integer)

                For Each r As C1.Win.C1FlexGrid.Row In grid_R.Rows
                    If r.Index > 0 Then
                        If CBool(r.Item("delete")) = True Then
                            ' Each ticked recommendation is reassigned separately, passing only
                            ' its ID; an exception stops the loop, so earlier rows keep their
                            ' change.
                            tReco.ChangeOwner_Click(Nothing, CInt(r.Item("recommendationid")))
                        End If
                    End If
                Next

                ' The grid is reloaded before the completion message, so the Adviser column
                ' already shows the new owner.
                loadLTList()

                MsgBox("Completed.", vbInformation + vbOKOnly, "Recommendation")
            Catch ex As Exception
                MsgBox("There was an error trying to delete the selected recommendations : " & ex.Message, vbCritical + vbOKOnly, "Recommendation")
            End Try
        End If
    End Sub
End Class
