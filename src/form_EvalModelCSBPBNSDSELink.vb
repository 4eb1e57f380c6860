' Lets the user build a monthly stocking plan (m_DSELink) and see the DSE per hectare and the
' biomass it needs, month by month. Ticking months in grid_MonthSelect builds
' m_selectedDSELinkItems, and the plan merges those months into one combined item set shown in
' grid_Inputs for editing. Every edit recalculates the row and month totals. Each time the
' selection changes, SaveDSEInput must run before the change and UpdateDSEInput after it, so the
' combined values always travel with the selection they were built from. The buttons replace,
' clear, import, export, preview or print the plan.
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Public Class form_EvalModelCSBPBNSDSELink
    ''' <summary>
    ''' Not used on screen; passed, together with m_scenario, to each DSE link report built by
    ''' Preview and Print.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation)
    Private m_scenario As Integer
    ''' <summary>
    ''' The plan being edited; months are read from DSELinkItems at indexes 0 to 11. New and Open
    ''' replace this object.
    ''' </summary>
    Private m_DSELink As New DSELink
    ''' <summary>
    ''' Months currently ticked in grid_MonthSelect. It is created in Load, so Load must run before
    ''' any grid or button handler uses it.
    ''' </summary>
    Private m_selectedDSELinkItems As List(Of DSELinkItems)
    ''' <summary>
    ''' The merged item set bound to grid_Inputs rows. It is rebuilt by UpdateDSEInput and handed
    ''' back to the plan by SaveDSEInput.
    ''' </summary>
    Private m_combinedDSELinkItems As New DSELinkItems

    Private m_dataUtil As New Data.DataUtil

    Public Sub New(ByVal localRecommendationEvaluationCollection As List(Of Recommendation.localRecommendationEvaluation), ByVal scenario As Integer)
        InitializeComponent()
        Me.Icon = g_iconRecommendation
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
    End Sub

    Private Sub form_EvalModelCSBPBNSDSELink_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_selectedDSELinkItems = New List(Of DSELinkItems)
        ' SetupGrids must come first, because UpdateDSEInput fills rows whose layout and month
        ' UserData SetupGrids creates.
        SetupGrids()
        UpdateDSEInput()
    End Sub

#Region "Grid events"
    Private Sub grid_MonthSelect_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grid_MonthSelect.ValidateEdit
        ' Column 1 holds the tick boxes, and row 1 is the "All" row; the other tick rows are
        ' months 2 to 13.
        If e.Col = 1 Then
            If e.Row = 1 Then
                ' all months selected, select or deselect all
                For row As Integer = 0 To grid_MonthSelect.Rows.Count - 1
                    Dim DSELinkItems As DSELinkItems = grid_MonthSelect.Rows(row).UserData
                    ' Only rows carrying a month's DSELinkItems are ticked or unticked, so the
                    ' header, "All" and total rows are left alone.
                    If Not DSELinkItems Is Nothing Then grid_MonthSelect(row, 1) = e.Checkbox = CheckEnum.Checked
                Next
                ' Only the Checked and Unchecked states change the selection; any other checkbox
                ' state leaves it as it was.
                Select Case e.Checkbox
                    Case CheckEnum.Checked
                        ' select all
                        SaveDSEInput()
                        m_selectedDSELinkItems.Clear()
                        ' The selection is rebuilt from the row UserData in grid order, giving the
                        ' months from January to December.
                        For row As Integer = 0 To grid_MonthSelect.Rows.Count - 1
                            Dim DSELinkItems As DSELinkItems = grid_MonthSelect.Rows(row).UserData
                            If Not DSELinkItems Is Nothing Then m_selectedDSELinkItems.Add(DSELinkItems)
                        Next
                        UpdateDSEInput()
                    Case CheckEnum.Unchecked
                        ' deselect all
                        SaveDSEInput()
                        m_selectedDSELinkItems.Clear()
                        UpdateDSEInput()
                End Select
            Else
                Dim DSELinkItems As DSELinkItems = CType(grid_MonthSelect.Rows(e.Row).UserData, DSELinkItems)
                ' Rows without month data (header and total) are ignored.
                If DSELinkItems Is Nothing Then Exit Sub
                Select Case e.Checkbox
                    Case CheckEnum.Checked
                        ' The Contains checks keep each month in the selection at most once, and
                        ' they skip the save and redisplay when nothing changes.
                        If Not m_selectedDSELinkItems.Contains(DSELinkItems) Then
                            SaveDSEInput()
                            m_selectedDSELinkItems.Add(DSELinkItems)
                            UpdateDSEInput()
                        End If
                    Case CheckEnum.Unchecked
                        If m_selectedDSELinkItems.Contains(DSELinkItems) Then
                            ' remove month
                            SaveDSEInput()
                            m_selectedDSELinkItems.Remove(DSELinkItems)
                            UpdateDSEInput()
                        End If
                End Select
            End If
        End If
    End Sub

    Private Sub grid_Inputs_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_Inputs.Resize
        resizeInputs()
    End Sub

    Private Sub grid_Inputs_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_Inputs.RowColChange
        ' AllowEditing is set per column, so it is re-evaluated on every cell move. For example,
        ' on a row whose item has no calf age, column 5 is locked while the cursor stays there.
        ' Header, sheep heading and total rows carry no item and are never editable.
        Dim DSELinkItem As DSELinkItem = CType(grid_Inputs.Rows(grid_Inputs.Row).UserData, DSELinkItem)
        If DSELinkItem Is Nothing Then
            grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = False
        Else
            ' disable entry for those is not appropriate
            Select Case grid_Inputs.Col
                ' Stock number and liveweight apply to every item, so they can always be edited.
                Case 1, 2
                    grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = True
                Case 3
                    If DSELinkItem.HasGrowthRate_BeefDairy Or DSELinkItem.HasGrowthRate_BeefDairy2 Or DSELinkItem.HasGrowthRate_Sheep Or DSELinkItem.HasGrowthRate_Sheep2 Then
                        grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = True
                    Else
                        grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = False
                    End If
                Case 4
                    If DSELinkItem.HasPeakMilkPcnt Or DSELinkItem.HasSingleTwin Then
                        grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = True
                    Else
                        grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = False
                    End If
                Case 5
                    If DSELinkItem.HasCalfAge Then
                        grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = True
                    Else
                        grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = False
                    End If
                Case Else
                    grid_Inputs.Cols(grid_Inputs.Col).AllowEditing = False
            End Select
        End If
    End Sub

    Private Sub grid_Inputs_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grid_Inputs.ValidateEdit
        ' The typed value is written into the bound item of the combined set, not into any month
        ' directly. displayDSEBiomassRequired then passes it back to the plan and refreshes the
        ' totals.
        Dim DSELinkItem As DSELinkItem = CType(grid_Inputs.Rows(e.Row).UserData, DSELinkItem)
        If DSELinkItem Is Nothing Then Exit Sub
        Dim editText As String = grid_Inputs.Editor.Text
        Select Case grid_Inputs.Col
            Case 1
                ' On failure, e.Cancel keeps the editor open with the bad text, and the item is
                ' left unchanged.
                If m_dataUtil.validateInt(editText, True, True) Then
                    DSELinkItem.StockNumber = Data.DataUtil.convNullableInteger(editText)
                    ' The converted value is written back, so the cell shows the stored number
                    ' rather than the raw typed text.
                    grid_Inputs(e.Row, e.Col) = DSELinkItem.StockNumber
                    displayDSEBiomassRequired()
                Else
                    MsgBox("Invalid Stock Number entered - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
                    e.Cancel = True
                End If
            Case 2
                If m_dataUtil.validateInt(editText, True, True) Then
                    DSELinkItem.Liveweight = Data.DataUtil.convNullableInteger(editText)
                    grid_Inputs(e.Row, e.Col) = DSELinkItem.Liveweight
                    displayDSEBiomassRequired()
                Else
                    MsgBox("Invalid Liveweight entered - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
                    e.Cancel = True
                End If
            Case 3
                ' The If/ElseIf order matches SetupGrids and DisplayInputGrid, so the text is
                ' decoded with the same list that filled the dropdown. Text that matches no entry
                ' sets the value to Nothing.
                If DSELinkItem.HasGrowthRate_BeefDairy Then
                    DSELinkItem.GrowthRate_BeefDairy = GetComboValue(editText, DSELinkItem.getGrowthRates_BeefDairy)
                ElseIf DSELinkItem.HasGrowthRate_BeefDairy2 Then
                    DSELinkItem.GrowthRate_BeefDairy2 = GetComboValue(editText, DSELinkItem.getGrowthRates_BeefDairy2)
                ElseIf DSELinkItem.HasGrowthRate_Sheep Then
                    DSELinkItem.GrowthRate_Sheep = GetComboValue(editText, DSELinkItem.getGrowthRates_Sheep)
                ElseIf DSELinkItem.HasGrowthRate_Sheep2 Then
                    DSELinkItem.GrowthRate_Sheep2 = GetComboValue(editText, DSELinkItem.getGrowthRates_Sheep2)
                End If
                displayDSEBiomassRequired()
            Case 4
                If DSELinkItem.HasPeakMilkPcnt Then
                    DSELinkItem.PeakMilkPcnt = GetComboValue(editText, DSELinkItem.getPeakMilkPcnts)
                ElseIf DSELinkItem.HasSingleTwin Then
                    DSELinkItem.SingleTwin = GetComboValue(editText, DSELinkItem.getSinglesTwins)
                End If
                displayDSEBiomassRequired()
            Case 5
                If DSELinkItem.HasCalfAge Then DSELinkItem.CalfAge = GetComboValue(editText, DSELinkItem.getCalfAges)
                displayDSEBiomassRequired()
        End Select
    End Sub
#End Region
#Region "Button events"
    Private Sub button_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_New.Click
        ' The replacement plan starts with new month objects, so the rows' UserData and the
        ' selection must be rebound to them.
        m_DSELink = New DSELink
        ' The new plan's month items are bound to the rows and the ticks are cleared before the
        ' inputs are refreshed.
        UpdateSelectedMonths()
        ClearSelectedMonths()
        UpdateDSEInput()
    End Sub

    Private Sub button_ClearMonths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_ClearMonths.Click
        ' Only the ticked months are passed for clearing. The rows are then rebound, and the
        ' selection is rebuilt from the ticks that are still set.
        m_DSELink.ClearMonths(m_selectedDSELinkItems)
        UpdateSelectedMonths()
        UpdateDSEInput()
    End Sub

    Private Sub button_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Open.Click
        Dim new_DSELink As DSELink = Nothing
        ' A Nothing result leaves the current plan and grids exactly as they were.
        new_DSELink = DSELink.Import()
        If new_DSELink IsNot Nothing Then
            m_DSELink = new_DSELink
            UpdateSelectedMonths()
            UpdateDSEInput()
        End If
    End Sub

    Private Sub button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Save.Click
        m_DSELink.Export()
    End Sub

    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub button_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Preview.Click
        Dim report As rep_DSELink = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The report is built from the plan as it stands. Edits reach the plan through
            ' SaveDSEInput, which runs after every accepted edit.
            report = New rep_DSELink(m_DSELink, m_localRecommendationEvaluationCollection, m_scenario)
            printPreview(report, True, True, True)
        Catch ex As Exception
            MsgBox("Error in launchReport: " & ex.Message, MsgBoxStyle.OkOnly, "Project Error")
        Finally
            Me.Cursor = Cursors.Default
            ' The Finally block restores the cursor even when the report fails to build or
            ' preview.
            report = Nothing
        End Try
    End Sub

    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click
        Dim report As rep_DSELink = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            report = New rep_DSELink(m_DSELink, m_localRecommendationEvaluationCollection, m_scenario)
            ' The report has to be run to produce its document before that document can be
            ' printed.
            report.Run(False)
            report.Document.Print(True, False)
        Catch ex As Exception
            MsgBox("Error printing report: " & ex.Message)
        Finally
            report = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
#Region "Grid functions"

    ''' <summary>
    ''' Rebinds rows 2 to 13 to months 0 to 11 of the current plan, then rebuilds the selection from
    ''' whichever ticks are still set. For example, row 4 is bound to month index 2.
    ''' </summary>
    Private Sub UpdateSelectedMonths()
        m_selectedDSELinkItems.Clear()
        For monthIndex As Integer = 0 To 11
            Dim rowIndex As Integer = monthIndex + 2
            Dim DSELinkItems As DSELinkItems = m_DSELink.DSELinkItems(monthIndex)
            grid_MonthSelect.Rows(rowIndex).UserData = DSELinkItems
            If grid_MonthSelect(rowIndex, 1) Then m_selectedDSELinkItems.Add(DSELinkItems)
        Next
    End Sub

    Private Sub ClearSelectedMonths()
        m_selectedDSELinkItems.Clear()
        ' The loop stops before the last row, which holds the biomass total rather than a tick,
        ' and it also clears the "All" tick in row 1.
        For row As Integer = 1 To grid_MonthSelect.Rows.Count - 2
            grid_MonthSelect(row, 1) = False
        Next
    End Sub

    ''' <summary>
    ''' Called before every change to m_selectedDSELinkItems and before each totals refresh. It
    ''' hands the plan the combined set together with the selection that set was built from.
    ''' </summary>
    Private Sub SaveDSEInput()
        m_DSELink.UpdateCombinedDSELinkItems(m_combinedDSELinkItems, m_selectedDSELinkItems)
    End Sub

    Private Sub UpdateDSEInput()
        ' With no month selected, the input grid is disabled and shows a fresh, empty item set, so
        ' there is nothing to edit.
        If m_selectedDSELinkItems.Count = 0 Then
            grid_Inputs.Enabled = False
            m_combinedDSELinkItems = New DSELinkItems
        Else
            grid_Inputs.Enabled = True
            m_combinedDSELinkItems = m_DSELink.GetCombinedDSELinkItems(m_selectedDSELinkItems)
        End If
        ' The modified flag is reset after every rebuild, so the freshly loaded values do not
        ' count as edits.
        m_combinedDSELinkItems.SetModified(False)
        DisplayInputGrid(m_combinedDSELinkItems)
    End Sub

    Public Sub SetupGrids()

        ' Month 0 serves as the template for the row layout. DisplayInputGrid walks each item set
        ' in the same way, so rows line up only while every month lists its items in the same
        ' order.
        Dim sampleDSELink As DSELinkItems = m_DSELink.DSELinkItems(0)

        With grid_MonthSelect

            ' The header row is three lines tall so that the wrapped column captions fit.
            .Rows(0).Height = .Rows(0).HeightDisplay * 3
            .Rows(0).StyleNew.WordWrap = True

            .Item(1, 0) = "All"

            For row As Integer = 2 To 13
                ' Rows 2 to 13 get month abbreviations in the current culture. For example, row 2
                ' gives New Date(2000, 1, 1), shown as "Jan" in English. Only the month part of
                ' the date is used.
                .Item(row, 0) = New Date(2000, row - 1, 1).ToString("MMM")
                .Rows(row).UserData = m_DSELink.DSELinkItems(row - 2)
                Dim cellRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(row, 2)
                cellRange.StyleNew.BackColor = Color.LightSalmon
            Next

            .Item(14, 0) = "Total"
            Dim cr As C1.Win.C1FlexGrid.CellRange = .GetCellRange(14, 1)
            ' Row 14 is the total row. Typing its tick-column cell as String keeps that cell as
            ' text instead of the column's tick value.
            cr.StyleNew.DataType = GetType(String)
            .Rows(14).Style = .Rows(0).StyleDisplay
        End With
        With grid_Inputs

            ' Three extra rows cover the header (row 0), one sheep heading and the total row. For
            ' example, with 10 items and some sheep, rows 1 to 11 hold the heading and items, and
            ' row 12 (Count - 1) holds the totals. With no sheep, no heading is inserted, and one
            ' blank row is left before the totals.
            .Rows.Count = sampleDSELink.Items.Count + 3
            .Rows(0).Height = .Rows(0).HeightDisplay * 3
            .Rows(0).StyleNew.WordWrap = True

            Dim rowIndex As Integer = 1
            Dim sheepHeadingSet As Boolean = False
            For Each DSELinkItem As DSELinkItem In sampleDSELink.Items

                ' recreate sheep header for sheep entitites inserted between other entitites
                If Not sheepHeadingSet AndAlso DSELinkItem.DSELinkItemType = DSELinkItem.DSELinkItemTypes.Sheep Then
                    ' add sheep line if necessary
                    sheepHeadingSet = True
                    .Rows(rowIndex).Height = .Rows(0).HeightDisplay
                    .Rows(rowIndex).Style = .Rows(0).StyleDisplay
                    .Rows(rowIndex).StyleNew.WordWrap = True

                    .Item(rowIndex, 0) = "Sheep"
                    ' The heading repeats the column captions from row 0, except that column 4
                    ' reads "Singles or Twins" and column 5 is left blank.
                    .Item(rowIndex, 1) = .Item(0, 1)
                    .Item(rowIndex, 2) = .Item(0, 2)
                    .Item(rowIndex, 3) = .Item(0, 3)
                    .Item(rowIndex, 4) = "Singles or Twins"
                    .Item(rowIndex, 6) = .Item(0, 6)
                    .Item(rowIndex, 7) = .Item(0, 7)
                    rowIndex += 1
                End If
                ' The item bound to the row is what RowColChange, ValidateEdit and the totals
                ' read, so every non-item row must keep its UserData empty.
                .Rows(rowIndex).UserData = DSELinkItem

                .Item(rowIndex, 0) = DSELinkItem.Name

                ' growth rates
                If DSELinkItem.HasGrowthRate_BeefDairy Then
                    SetComboValues(rowIndex, 3, DSELinkItem.getGrowthRates_BeefDairy)
                ElseIf DSELinkItem.HasGrowthRate_BeefDairy2 Then
                    SetComboValues(rowIndex, 3, DSELinkItem.getGrowthRates_BeefDairy2)
                ElseIf DSELinkItem.HasGrowthRate_Sheep Then
                    SetComboValues(rowIndex, 3, DSELinkItem.getGrowthRates_Sheep)
                ElseIf DSELinkItem.HasGrowthRate_Sheep2 Then
                    SetComboValues(rowIndex, 3, DSELinkItem.getGrowthRates_Sheep2)
                Else
                    ' Cells that do not apply to this item are greyed out. RowColChange separately
                    ' stops them from being edited.
                    Dim cellRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(rowIndex, 3)
                    cellRange.StyleNew.BackColor = SystemColors.ControlLight
                End If

                ' singles/twins/peak milk percent
                If DSELinkItem.HasPeakMilkPcnt Then
                    SetComboValues(rowIndex, 4, DSELinkItem.getPeakMilkPcnts)
                ElseIf DSELinkItem.HasSingleTwin Then
                    SetComboValues(rowIndex, 4, DSELinkItem.getSinglesTwins)
                Else
                    Dim cellRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(rowIndex, 4)
                    cellRange.StyleNew.BackColor = SystemColors.ControlLight
                End If
                If DSELinkItem.HasCalfAge Then
                    SetComboValues(rowIndex, 5, DSELinkItem.getCalfAges)
                Else
                    Dim cellRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(rowIndex, 5)
                    cellRange.StyleNew.BackColor = SystemColors.ControlLight
                End If

                ' Column 6 shows the calculated DSE per hectare and column 7 the biomass required.
                ' Both are computed and never typed in.
                Dim cellRange2 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(rowIndex, 6)
                cellRange2.StyleNew.BackColor = Color.LightGreen
                cellRange2 = .GetCellRange(rowIndex, 7)
                cellRange2.StyleNew.BackColor = Color.LightSalmon
                rowIndex += 1
            Next
            ' total entry
            .Rows(rowIndex).Style = .Rows(0).StyleDisplay
            ' The caption sits in column 5, next to the totals that displayDSEBiomassRequired
            ' writes into columns 6 and 7 of this last row.
            .Item(rowIndex, 5) = "Total DSE/ha"

            ' Resize grid
            .AutoSizeCol(0)
        End With
        resizeInputs()
    End Sub

    Private Sub resizeInputs()
        With grid_Inputs
            Dim remainingWidth As Integer = grid_Inputs.ClientSize.Width - .Cols(0).WidthDisplay
            ' The division gives a Double that VB rounds to the nearest Integer. For example, a
            ' client width of 700, a first column of 100 and eight columns give 600 / 7 = 85.71,
            ' so each column is 86 wide.
            Dim newColWidth As Integer = remainingWidth / (grid_Inputs.Cols.Count - 1)
            For colIndex As Integer = 1 To grid_Inputs.Cols.Count - 1
                grid_Inputs.Cols(colIndex).WidthDisplay = newColWidth
            Next
        End With

    End Sub

    ''' <summary>
    ''' Fills in only the values. Names, dropdown lists and colours stay as SetupGrids left them,
    ''' which is why the row walk here must match that method's walk.
    ''' </summary>
    Public Sub DisplayInputGrid(ByVal DSELinkItems As DSELinkItems)
        With grid_Inputs
            ' The row count is reset on every call, so that the total row is always the last row.
            .Rows.Count = DSELinkItems.Items.Count + 3
            Dim rowIndex As Integer = 1
            Dim sheepHeadingSet As Boolean = False
            For Each DSELinkItem As DSELinkItem In DSELinkItems.Items

                ' recreate sheep header for sheep entitites inserted between other entitites
                If Not sheepHeadingSet AndAlso DSELinkItem.DSELinkItemType = DSELinkItem.DSELinkItemTypes.Sheep Then
                    ' add sheep line if necessary
                    sheepHeadingSet = True
                    ' The heading row inserted by SetupGrids is skipped, so each item lands on the
                    ' same row it was given there.
                    rowIndex += 1
                End If
                .Rows(rowIndex).UserData = DSELinkItem

                ' A stock number or liveweight with no value is shown as an empty cell.
                .Item(rowIndex, 1) = Data.DataUtil.NullableIntToNull(DSELinkItem.StockNumber)
                .Item(rowIndex, 2) = Data.DataUtil.NullableIntToNull(DSELinkItem.Liveweight)
                If DSELinkItem.HasGrowthRate_BeefDairy Then
                    SetComboValue(rowIndex, 3, DSELinkItem.GrowthRate_BeefDairy, DSELinkItem.getGrowthRates_BeefDairy)
                ElseIf DSELinkItem.HasGrowthRate_BeefDairy2 Then
                    SetComboValue(rowIndex, 3, DSELinkItem.GrowthRate_BeefDairy2, DSELinkItem.getGrowthRates_BeefDairy2)
                ElseIf DSELinkItem.HasGrowthRate_Sheep Then
                    SetComboValue(rowIndex, 3, DSELinkItem.GrowthRate_Sheep, DSELinkItem.getGrowthRates_Sheep)
                ElseIf DSELinkItem.HasGrowthRate_Sheep2 Then
                    SetComboValue(rowIndex, 3, DSELinkItem.GrowthRate_Sheep2, DSELinkItem.getGrowthRates_Sheep2)
                End If

                ' singles/twins/peak milk percent
                If DSELinkItem.HasPeakMilkPcnt Then
                    SetComboValue(rowIndex, 4, DSELinkItem.PeakMilkPcnt, DSELinkItem.getPeakMilkPcnts)
                ElseIf DSELinkItem.HasSingleTwin Then
                    SetComboValue(rowIndex, 4, DSELinkItem.SingleTwin, DSELinkItem.getSinglesTwins)
                End If
                If DSELinkItem.HasCalfAge Then
                    SetComboValue(rowIndex, 5, DSELinkItem.CalfAge, DSELinkItem.getCalfAges)
                End If
                rowIndex += 1
            Next
        End With
        ' The totals are recalculated after every redisplay, and this also passes the current
        ' combined set back to the plan.
        displayDSEBiomassRequired()
    End Sub

    Private Sub displayDSEBiomassRequired()
        ' The plan is updated first, so that each month's BiomassRequired read further down
        ' reflects the latest edit.
        SaveDSEInput()

        Dim rowindex As Integer
        Dim totalDSEPerHa As Decimal = 0
        Dim totalBiomassRequired As Decimal = 0

        For rowindex = 0 To grid_Inputs.Rows.Count - 1
            Dim DSELinkItem As DSELinkItem = CType(grid_Inputs.Rows(rowindex).UserData, DSELinkItem)
            If DSELinkItem Is Nothing Then
            Else
                Dim DSEPerHa As Decimal = DSELinkItem.DSE
                ' Each row is rounded only for display, while the totals add up the unrounded
                ' values. For example, DSE values of 1.25 and 2.5 show as "1.3" and "2.5", and the
                ' total of 3.75 shows as "3.8".
                grid_Inputs(rowindex, 6) = DSEPerHa.ToString("0.0")
                totalDSEPerHa += DSEPerHa

                Dim biomassRequired As Decimal = DSELinkItem.BiomassRequired
                grid_Inputs(rowindex, 7) = biomassRequired.ToString("0")
                totalBiomassRequired += biomassRequired
            End If
        Next

        ' The totals go into the last row, which DisplayInputGrid keeps as the total row.
        grid_Inputs(grid_Inputs.Rows.Count - 1, 6) = totalDSEPerHa.ToString("0.0")
        grid_Inputs(grid_Inputs.Rows.Count - 1, 7) = totalBiomassRequired.ToString("0")

        ' update biomass required column
        totalBiomassRequired = 0
        ' Every month bound to a row is summed, not only the selected ones, so the last row of
        ' grid_MonthSelect shows the whole year's biomass.
        For rowindex = 0 To grid_MonthSelect.Rows.Count - 1
            Dim DSELinkItems As DSELinkItems = CType(grid_MonthSelect.Rows(rowindex).UserData, DSELinkItems)
            If DSELinkItems Is Nothing Then
            Else
                Dim biomassRequired As Decimal = DSELinkItems.BiomassRequired
                grid_MonthSelect(rowindex, 2) = biomassRequired.ToString("0")
                totalBiomassRequired += biomassRequired
            End If
        Next
        grid_MonthSelect(grid_MonthSelect.Rows.Count - 1, 2) = totalBiomassRequired.ToString("0")
    End Sub


    ' Setting combo values by index
    Public Sub SetComboValues(ByVal Row As Integer, ByVal Col As Integer, ByVal ComboItemCollection As List(Of DSELinkItem.ComboItem))
        ' Giving the cell a pipe-separated ComboList makes it a dropdown of the item texts.
        Dim r As C1.Win.C1FlexGrid.CellRange = grid_Inputs.GetCellRange(Row, Col)
        r.StyleNew.ComboList = GetComboList(ComboItemCollection)
    End Sub
    Public Sub SetComboValue(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Integer?, ByVal ComboItemCollection As List(Of DSELinkItem.ComboItem))
        ' If the value is missing or matches no entry, the cell is blank. When several entries
        ' share the value, the first one wins.
        Dim DisplayItem As String = ""
        If Value.HasValue Then
            For Each comboItem As DSELinkItem.ComboItem In ComboItemCollection
                If comboItem.Value = Value.Value Then
                    DisplayItem = comboItem.Item
                    Exit For
                End If
            Next
        End If
        grid_Inputs(Row, Col) = DisplayItem
    End Sub

    ''' <summary>
    ''' Maps display text back to its integer value, taking the first entry whose text matches. If
    ''' no entry matches, the function ends without a Return and gives Nothing.
    ''' </summary>
    Private Function GetComboValue(ByVal Value As String, ByVal ComboItemCollection As List(Of DSELinkItem.ComboItem)) As Integer?
        For Each comboItem As DSELinkItem.ComboItem In ComboItemCollection
            If comboItem.Item = Value Then
                Return comboItem.Value
            End If
        Next
    End Function
    Public Function GetComboList(ByVal ComboItemCollection As List(Of DSELinkItem.ComboItem)) As String
        ' Joins the item texts with "|" in list order. For example, "A", "B" and "C" become
        ' "A|B|C", and an empty list gives "".
        GetComboList = ""
        Dim separator As String = ""
        For Each comboItem As DSELinkItem.ComboItem In ComboItemCollection
            GetComboList &= separator & comboItem.Item
            separator = "|"
        Next
    End Function

#End Region

    Private Sub grid_MonthSelect_Click(sender As System.Object, e As System.EventArgs) Handles grid_MonthSelect.Click

    End Sub
End Class
