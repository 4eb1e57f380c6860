' Handles the grid events of the recommendation detail form: editing and colouring evaluation
' analyte cells, opening analyte, fertilizer and comment pick-lists, drawing column borders,
' keeping side-by-side grids scrolled together, and refreshing comments when the tab changes. The
' evaluation analyte grid uses column 0 for labels, then one column pair per evaluation: a status
' column at odd index colStart and a rate column at colStart + 1. getEvaluationAnalytePos turns a
' cell into its evaluation and analyte objects, and the handlers write edits straight into those
' objects of m_localRecommendation. When the sugar panel is visible and a crop cycle is selected,
' its name (1 to 5) picks which of five amount fields is read or written. In the fertilizer grid,
' columns 0 to 2 are fixed, evaluation i sits at column i + 3, and the last column applies to
' every evaluation.
Imports C1.Win.C1Chart
Imports C1.Win.C1Input
Imports C1.C1Excel
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports DevComponents.Editors


Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

#Region "Grid Validate and Click"
    ''' <summary>
    ''' Rejects cells with no analyte object, then acts only on the rate column; the status column
    ''' is accepted unchanged. A rate that passes m_dataUtil.validateDouble is stored through
    ''' doubleToNull into the amount field chosen by the crop cycle, written back into the cell and
    ''' recoloured; an invalid rate cancels the edit.
    ''' </summary>
    Private Sub grdEvaluationAnalyte_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdEvaluationAnalyte.ValidateEdit
        Dim curRecommendation, colStart As Integer
        Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
        Dim localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte = Nothing
        ' Fills the ByRef outputs; for example col 4 gives curRecommendation 1 and colStart 3, so
        ' col 4 is that evaluation's rate column.
        getEvaluationAnalytePos(e.Row, e.Col, curRecommendation, colStart, localRecommendationEvaluation, localRecommendationEvaluationAnalyte)
        ' Without an analyte object for this cell there is nowhere to store the value, so the edit
        ' is cancelled and the cell keeps its old content.
        If localRecommendationEvaluationAnalyte Is Nothing Then
            MsgBox("Error: Non editable column")
            e.Cancel = True
            Exit Sub
        End If
        ' During ValidateEdit the new text is still in the editor, not in the cell, so it is read
        ' from there.
        Dim s As String = grdEvaluationAnalyte.Editor.Text
        ' Any column other than colStart + 1 ends with no action, so status text is never stored
        ' from here.
        Select Case e.Col
            Case colStart 'Analyte status
                'nothing to do
            Case colStart + 1 'Rate
                If m_dataUtil.validateDouble(s, True, True) Then
                    ' Crop cycle 1 (plant) maps to adjustedApplyAmount and 2 to 5 (ratoon1 to
                    ' ratoon4) map to adjustedApplyAmount2 to adjustedApplyAmount5. A cycle name
                    ' outside 1 to 5 matches no case, so nothing is stored on the analyte.
                    If ebgSugar.Visible And Not cboiCropCycle.SelectedItem Is Nothing Then
                        Select Case CInt(cboiCropCycle.SelectedItem.name)
                            Case 1 'plant
                                localRecommendationEvaluationAnalyte.adjustedApplyAmount = Data.DataUtil.doubleToNull(s)
                                grdEvaluationAnalyte.Item(e.Row, e.Col) = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                                displayEvaluationAnalyteStatus(e.Row, e.Col, colStart, localRecommendationEvaluationAnalyte)
                            Case 2 'ratoon1
                                localRecommendationEvaluationAnalyte.adjustedApplyAmount2 = Data.DataUtil.doubleToNull(s)
                                grdEvaluationAnalyte.Item(e.Row, e.Col) = localRecommendationEvaluationAnalyte.adjustedApplyAmount2
                                displayEvaluationAnalyteStatus(e.Row, e.Col, colStart, localRecommendationEvaluationAnalyte)
                            Case 3 'ratoon2
                                localRecommendationEvaluationAnalyte.adjustedApplyAmount3 = Data.DataUtil.doubleToNull(s)
                                grdEvaluationAnalyte.Item(e.Row, e.Col) = localRecommendationEvaluationAnalyte.adjustedApplyAmount3
                                displayEvaluationAnalyteStatus(e.Row, e.Col, colStart, localRecommendationEvaluationAnalyte)
                            Case 4 'ratoon3
                                localRecommendationEvaluationAnalyte.adjustedApplyAmount4 = Data.DataUtil.doubleToNull(s)
                                grdEvaluationAnalyte.Item(e.Row, e.Col) = localRecommendationEvaluationAnalyte.adjustedApplyAmount4
                                displayEvaluationAnalyteStatus(e.Row, e.Col, colStart, localRecommendationEvaluationAnalyte)
                            Case 5 'ratoon4
                                localRecommendationEvaluationAnalyte.adjustedApplyAmount5 = Data.DataUtil.doubleToNull(s)
                                grdEvaluationAnalyte.Item(e.Row, e.Col) = localRecommendationEvaluationAnalyte.adjustedApplyAmount5
                                displayEvaluationAnalyteStatus(e.Row, e.Col, colStart, localRecommendationEvaluationAnalyte)
                        End Select
                    Else
                        ' With the sugar panel hidden or no cycle selected, only the first amount
                        ' field is used.
                        localRecommendationEvaluationAnalyte.adjustedApplyAmount = Data.DataUtil.doubleToNull(s)
                        grdEvaluationAnalyte.Item(e.Row, e.Col) = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                        displayEvaluationAnalyteStatus(e.Row, e.Col, colStart, localRecommendationEvaluationAnalyte)
                    End If
                Else
                    ' lastError holds the reason from the validateDouble call that just failed;
                    ' setting e.Cancel rejects the entry.
                    MsgBox("Invalid Rate entered - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
                    e.Cancel = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' For either column of an evaluation pair, opens the analyte dialog on the cell's analyte
    ''' object. After OK it recolours the status cell and, when the edit flag is True, reloads the
    ''' rate cell from the amount field for the selected crop cycle, since the dialog may have
    ''' changed it.
    ''' </summary>
    Private Sub grdEvaluationAnalyte_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEvaluationAnalyte.CellButtonClick
        Dim curRecommendation, colStart As Integer
        Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
        Dim localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte = Nothing
        getEvaluationAnalytePos(e.Row, e.Col, curRecommendation, colStart, localRecommendationEvaluation, localRecommendationEvaluationAnalyte)
        If localRecommendationEvaluationAnalyte Is Nothing Then Exit Sub
        Select Case e.Col
            Case colStart, colStart + 1
                ' True only for a nutrient-type analyte whose mode is not Input. It is passed to
                ' the dialog and also decides below whether the rate cell is refreshed.
                Dim [readOnly] As Boolean = getAllowEditTY(localRecommendationEvaluation, localRecommendationEvaluationAnalyte, e.Row)
                Dim dr As DialogResult
                ' The form is disposed explicitly because a form shown with ShowDialog is not
                ' disposed when it closes.
                With New frmDetailRecommendationAnalyte(localRecommendationEvaluationAnalyte, [readOnly])
                    dr = .ShowDialog()
                    .Dispose()
                End With
                If dr = Windows.Forms.DialogResult.OK Then
                    displayEvaluationAnalyteStatus(e.Row, colStart + 0, colStart, localRecommendationEvaluationAnalyte)
                    ' When the flag is False, only the status cell is recoloured and the rate cell
                    ' is left as it is.
                    If [readOnly] Then 'only allowed to edit 
                        If ebgSugar.Visible And Not cboiCropCycle.SelectedItem Is Nothing Then
                            Select Case CInt(cboiCropCycle.SelectedItem.name)
                                Case 1 'plant
                                    grdEvaluationAnalyte.Item(e.Row, colStart + 1) = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                                    displayEvaluationAnalyteStatus(e.Row, colStart + 1, colStart, localRecommendationEvaluationAnalyte)
                                Case 2 'ratoon1
                                    grdEvaluationAnalyte.Item(e.Row, colStart + 1) = localRecommendationEvaluationAnalyte.adjustedApplyAmount2
                                    displayEvaluationAnalyteStatus(e.Row, colStart + 1, colStart, localRecommendationEvaluationAnalyte)
                                Case 3 'ratoon2
                                    grdEvaluationAnalyte.Item(e.Row, colStart + 1) = localRecommendationEvaluationAnalyte.adjustedApplyAmount3
                                    displayEvaluationAnalyteStatus(e.Row, colStart + 1, colStart, localRecommendationEvaluationAnalyte)
                                Case 4 'ratoon3
                                    grdEvaluationAnalyte.Item(e.Row, colStart + 1) = localRecommendationEvaluationAnalyte.adjustedApplyAmount4
                                    displayEvaluationAnalyteStatus(e.Row, colStart + 1, colStart, localRecommendationEvaluationAnalyte)
                                Case 5 'ratoon4
                                    grdEvaluationAnalyte.Item(e.Row, colStart + 1) = localRecommendationEvaluationAnalyte.adjustedApplyAmount5
                                    displayEvaluationAnalyteStatus(e.Row, colStart + 1, colStart, localRecommendationEvaluationAnalyte)
                            End Select
                        Else
                            grdEvaluationAnalyte.Item(e.Row, colStart + 1) = localRecommendationEvaluationAnalyte.adjustedApplyAmount
                            displayEvaluationAnalyteStatus(e.Row, colStart + 1, colStart, localRecommendationEvaluationAnalyte)
                        End If
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Paints the cell normally, then adds a 2-pixel border on its right edge, but only on rate
    ''' columns. Column 0, the last column and every status column are skipped, so borders separate
    ''' the evaluation pairs. Example: col 4 gives i = 1 and colGroup 3, so col 4 gets a border; col
    ''' 3 equals colGroup and gets none.
    ''' </summary>
    Private Sub grdEvaluationAnalyte_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdEvaluationAnalyte.OwnerDrawCell
        e.DrawCell()
        ' The \ operator truncates toward zero, so col 0 also gives i = 0 and colGroup 1; that is
        ' why col 0 is listed as its own case below.
        Dim i As Integer = (e.Col - 1) \ 2
        Dim colGroup As Integer = i * 2 + 1
        Select Case e.Col
            Case 0, grdEvaluationAnalyte.Cols.Count - 1, colGroup
                Exit Sub
        End Select
        Dim g As Graphics = e.Graphics
        Dim rect As Rectangle = e.Bounds
        ' Narrows the rectangle to the rightmost 2 pixels of the cell bounds.
        rect.X = rect.Right - 2
        rect.Width = 2
        g.FillRectangle(m_bdrBrush, rect)
    End Sub
    ''' <summary>
    ''' Shows the hovered status cell's status code and description as the grid tooltip, and an
    ''' empty tooltip anywhere else.
    ''' </summary>
    Private Sub grdEvaluationAnalyte_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdEvaluationAnalyte.MouseMove
        Dim row As Integer = grdEvaluationAnalyte.MouseRow
        Dim col As Integer = grdEvaluationAnalyte.MouseCol
        Dim s As String = ""
        Dim curRecommendation As Integer
        Dim colStart As Integer
        ' The > 0 tests skip the header row, column 0 and negative mouse positions before the cell
        ' is resolved.
        If row > 0 And col > 0 Then
            Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
            Dim localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte = Nothing
            getEvaluationAnalytePos(row, col, curRecommendation, colStart, localRecommendationEvaluation, localRecommendationEvaluationAnalyte)
            Select Case col
                Case colStart
                    If Not localRecommendationEvaluationAnalyte Is Nothing Then
                        ' Appending "" turns a Nothing status into an empty string, so a missing
                        ' status and an empty one both leave the tooltip blank.
                        If localRecommendationEvaluationAnalyte.adjustedAnalyteStatus & "" <> "" Then
                            s = "Status: " & localRecommendationEvaluationAnalyte.adjustedAnalyteStatus & " - " & localRecommendationEvaluationAnalyte.adjustedAnalyteStatusDesc
                        End If
                    End If
            End Select
        End If
        ' The tooltip is reassigned only when the text changes, not on every mouse move over the
        ' same cell.
        If s <> ToolTip.GetToolTip(grdEvaluationAnalyte) Then ToolTip.SetToolTip(grdEvaluationAnalyte, s)

    End Sub
    ''' <summary>
    ''' Grid row r reads row r - 1 of the recommendation's analyte table. The result is False for a
    ''' non-nutrient analyte type or an analyte in Input mode, and True otherwise.
    ''' </summary>
    Private Function getAllowEditTY(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte, ByVal row As Integer) As Boolean
        If localRecommendationEvaluation.localRecommendation.dtRecommendationAnalytes.Rows(row - 1)("AnalyteTypeID") <> Data.AnalyteTypes.Nutrient Then Return False 'gets here if grid is not resized to left
        If localRecommendationEvaluationAnalyte.evalModelIOMode = Recommendation.EvalModelIOModes.Input Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Maps a grid cell to its evaluation and analyte. curRecommendation is (col - 1) \ 2 and
    ''' colStart is the pair's first column: col 5 or 6 both give 2 and 5. Grid row r matches
    ''' analyte table row r - 1 because row 0 is the header, so row must be at least 1. The analyte
    ''' is found by that row's AnalyteID in the evaluation's analyte collection.
    ''' </summary>
    Private Sub getEvaluationAnalytePos(ByVal row As Integer, ByVal col As Integer, ByRef curRecommendation As Integer, ByRef colStart As Integer, ByRef localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByRef localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte)
        curRecommendation = (col - 1) \ 2
        colStart = curRecommendation * 2 + 1
        localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(curRecommendation)
        Dim analyteID As Long = m_localRecommendation.dtRecommendationAnalytes.Rows(row - 1)("AnalyteID")
        localRecommendationEvaluationAnalyte = localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)
    End Sub
#End Region
#Region "Grid Display Colours"
    ''' <summary>
    ''' Sets the back colour of one cell. A status cell takes the analyte's status colour, unless
    ''' there is no enterprise analyte or that colour is White, in which case it takes the row band
    ''' colour. A rate cell turns yellow when the actual and adjusted amounts for the selected crop
    ''' cycle differ, and otherwise takes the band colour. In any other column c keeps the default
    ''' empty Color.
    ''' </summary>
    Private Sub displayEvaluationAnalyteStatus(ByVal row As Integer, ByVal col As Integer, ByVal colStart As Integer, ByVal localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte)
        With grdEvaluationAnalyte
            Dim cr As C1.Win.C1FlexGrid.CellRange = .GetCellRange(row, col)
            Dim c As Color
            Select Case col
                Case colStart
                    If localRecommendationEvaluationAnalyte.getEnterpriseAnalyte Is Nothing Then
                        c = getRowColour(row)
                    Else
                        c = localRecommendationEvaluationAnalyte.adjustedAnalyteStatusColour
                        ' White is treated as having no status colour, so the alternating row
                        ' colour shows instead.
                        If c.Equals(Color.White) Then c = getRowColour(row)
                    End If
                Case colStart + 1
                    If ebgSugar.Visible And Not cboiCropCycle.SelectedItem Is Nothing Then
                        Select Case CInt(cboiCropCycle.SelectedItem.name)
                            Case 1
                                ' Both amounts are compared as text, so two Nothing values match;
                                ' actual 12.5 against adjusted 10 compares "12.5" with "10" and
                                ' gives yellow.
                                If localRecommendationEvaluationAnalyte.actualApplyAmount & "" <> localRecommendationEvaluationAnalyte.adjustedApplyAmount & "" Then
                                    c = Color.Yellow
                                Else
                                    c = getRowColour(row)
                                End If
                            Case 2
                                If localRecommendationEvaluationAnalyte.actualApplyAmount2 & "" <> localRecommendationEvaluationAnalyte.adjustedApplyAmount2 & "" Then
                                    c = Color.Yellow
                                Else
                                    c = getRowColour(row)
                                End If
                            Case 3
                                If localRecommendationEvaluationAnalyte.actualApplyAmount3 & "" <> localRecommendationEvaluationAnalyte.adjustedApplyAmount3 & "" Then
                                    c = Color.Yellow
                                Else
                                    c = getRowColour(row)
                                End If
                            Case 4
                                If localRecommendationEvaluationAnalyte.actualApplyAmount4 & "" <> localRecommendationEvaluationAnalyte.adjustedApplyAmount4 & "" Then
                                    c = Color.Yellow
                                Else
                                    c = getRowColour(row)
                                End If
                            Case 5
                                If localRecommendationEvaluationAnalyte.actualApplyAmount5 & "" <> localRecommendationEvaluationAnalyte.adjustedApplyAmount5 & "" Then
                                    c = Color.Yellow
                                Else
                                    c = getRowColour(row)
                                End If
                        End Select

                    Else
                        ' The same comparison on the first amount pair, used when no crop cycle
                        ' applies.
                        If localRecommendationEvaluationAnalyte.actualApplyAmount & "" <> localRecommendationEvaluationAnalyte.adjustedApplyAmount & "" Then
                            c = Color.Yellow
                        Else
                            c = getRowColour(row)
                        End If
                    End If
            End Select
            ' StyleNew gives this cell a style of its own, so only this cell's back colour
            ' changes.
            cr.StyleNew.BackColor = c
        End With
    End Sub
    ''' <summary>
    ''' Alternating row bands: even rows get the window colour and odd rows the info colour, so the
    ''' first data row (row 1) uses Info.
    ''' </summary>
    Private Function getRowColour(ByVal row As Integer) As Color
        If row Mod 2 = 0 Then
            Return SystemColors.Window
        Else
            Return SystemColors.Info
        End If
    End Function
#End Region
#Region "Grid Sizing and Scrolling"
    ''' <summary>
    ''' Passes the resized column index to gridSizeEvaluationAnalyte.
    ''' </summary>
    Private Sub grdEvaluationAnalyte_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEvaluationAnalyte.AfterResizeColumn
        gridSizeEvaluationAnalyte(e.Col)
    End Sub
    Private Sub grdEvaluationAnalyte_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdEvaluationAnalyte.AfterScroll
        ' The analyte grid's horizontal offset is passed on so the evaluation grids stay aligned.
        scrollEvaluation(grdEvaluationAnalyte.ScrollPosition.X)
    End Sub
    ''' <summary>
    ''' Copies one horizontal offset to both evaluation grids while keeping each grid's own vertical
    ''' position.
    ''' </summary>
    Private Sub scrollEvaluation(ByVal x As Integer)
        grdEvaluationDetail.ScrollPosition = New System.Drawing.Point(x, grdEvaluationDetail.ScrollPosition.Y)
        grdEvaluationAnalyte.ScrollPosition = New System.Drawing.Point(x, grdEvaluationAnalyte.ScrollPosition.Y)
    End Sub
    ''' <summary>
    ''' Each of the three recommendation grids sends its resized column to its own sizing routine.
    ''' </summary>
    Private Sub grdRecommendationSummary_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRecommendationSummary.AfterResizeColumn
        gridSizeRecommendationSummary(e.Col)
    End Sub
    Private Sub grdRecommendationNutrient_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRecommendationNutrient.AfterResizeColumn
        gridSizeRecommendationNutrient(e.Col)
    End Sub
    Private Sub grdRecommendationFertilizer_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRecommendationFertilizer.AfterResizeColumn
        gridSizeRecommendationFertilizer(e.Col)
    End Sub
    ''' <summary>
    ''' Scrolling any of the three recommendation grids passes its horizontal offset to
    ''' scrollRecommendation.
    ''' </summary>
    Private Sub grdRecommendationSummary_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRecommendationSummary.AfterScroll
        scrollRecommendation(grdRecommendationSummary.ScrollPosition.X)
    End Sub
    Private Sub grdRecommendationNutrient_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRecommendationNutrient.AfterScroll
        scrollRecommendation(grdRecommendationNutrient.ScrollPosition.X)
    End Sub
    Private Sub grdRecommendationFertilizer_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRecommendationFertilizer.AfterScroll
        scrollRecommendation(grdRecommendationFertilizer.ScrollPosition.X)
    End Sub
#End Region
#Region "grdRecommendationFertilizer"
    ''' <summary>
    ''' Rows whose UserData holds no blend are ignored. The product column opens the fertilizer list
    ''' for the blend. The application and timing columns open pick-lists limited to the current
    ''' adviser. The last column opens a rate form whose rate is copied to every evaluation.
    ''' </summary>
    Private Sub grdRecommendationFertilizer_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRecommendationFertilizer.CellButtonClick
        Dim lrb As Recommendation.localRecommendationBlend = grdRecommendationFertilizer.Rows(e.Row).UserData
        If lrb Is Nothing Then Exit Sub
        Select Case e.Col
            Case m_fertCol_Product 'blend
                Dim frm As New frmListFertilizer(lrb, True, False)
                ' The crop cycle is passed to the fertilizer list only when the sugar panel is
                ' visible and a cycle is selected.
                If ebgSugar.Visible And Not cboiCropCycle.SelectedItem Is Nothing Then
                    frm.CropCycleID = CInt(cboiCropCycle.SelectedItem.name)
                End If
                frm.ShowDialog()
                ' Both grids are redrawn after the dialog closes, whatever its result.
                displayRecommendationFertilizer()
                displayRecommendationNutrient()
                frm.Dispose()
            Case m_fertCol_Application
                ' The blend's current comment ID is passed in. Only on OK is it replaced by the
                ' chosen ID, and the cell then shows the name looked up through
                ' lrb.ApplicationComment.
                Dim frm As New frmListSelection(New Data.ApplicationComment(Data.ApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID), lrb.ApplicationCommentID, New Data.AdviserApplicationComment(Data.AdviserApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID), False)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    lrb.ApplicationCommentID = frm.ID
                    grdRecommendationFertilizer.Item(e.Row, e.Col) = lrb.ApplicationComment.applicationCommentName
                End If
                frm.Dispose()
            Case m_fertCol_Timing
                ' Same pattern as the application column, for timing comments.
                Dim frm As New frmListSelection(New Data.TimingComment(Data.TimingComment.KeyCols.AdviserID, g_currentUserAdviserID), lrb.TimingCommentID, New Data.AdviserTimingComment(Data.AdviserTimingComment.KeyCols.AdviserID, g_currentUserAdviserID), False)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    lrb.TimingCommentID = frm.ID
                    grdRecommendationFertilizer.Item(e.Row, e.Col) = lrb.TimingComment.timingCommentName
                End If
                frm.Dispose()
            Case grdRecommendationFertilizer.Cols.Count - 1
                'frm to edit fertilizer rate
                Dim frm As New frmDetailRecommendationFertilizerRate
                Dim dr As DialogResult = frm.ShowDialog()
                If dr = Windows.Forms.DialogResult.OK Then
                    ' The blend holds one rate per evaluation, indexed 0 to Count - 1, and each is
                    ' set to the single rate from the form.
                    For i As Integer = 0 To m_localRecommendation.localRecommendationEvaluationCollection.Count - 1
                        lrb.Rate(i) = frm.Rate
                    Next
                    displayRecommendationFertilizer()
                    displayRecommendationNutrient()
                End If
                frm.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Columns 0 to 2 are ignored, and evaluation i is at column i + 3 (col 5 is evaluation 2). For
    ''' a test-type blend the new checkbox state sets Selected, and the last column sets it for
    ''' every evaluation. Any other blend gets its rate parsed, with blank text meaning 0 and
    ''' negative or non-numeric text rejected. The fertilizer grid is then redrawn.
    ''' </summary>
    Private Sub grdRecommendationFertilizer_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdRecommendationFertilizer.ValidateEdit
        Dim lrb As Recommendation.localRecommendationBlend = grdRecommendationFertilizer.Rows(e.Row).UserData
        If lrb Is Nothing Then Exit Sub
        If e.Col < 3 Then Exit Sub
        If lrb.IsTestType Then
            ' e.Checkbox carries the state being committed, not the cell's old state.
            Dim newValue As Boolean = (e.Checkbox = C1.Win.C1FlexGrid.CheckEnum.Checked)
            If e.Col = grdRecommendationFertilizer.Cols.Count - 1 Then
                For i As Integer = 0 To m_localRecommendation.localRecommendationEvaluationCollection.Count - 1
                    lrb.Selected(i) = newValue
                Next
            Else
                lrb.Selected(e.Col - 3) = newValue
            End If
        Else
            Dim s As String = grdRecommendationFertilizer.Editor.Text
            Dim d As Double = 0 'set to 0 if the string is empty
            ' Text made only of spaces also leaves d at 0.
            If s.Trim <> "" Then
                Try
                    ' CDbl uses the current culture; text it cannot convert throws and is caught
                    ' below, which rejects the edit.
                    d = CDbl(s)
                    If d < 0 Then
                        MsgBox("Apply amount must be positive")
                        e.Cancel = True
                        Exit Sub
                    End If
                Catch
                    MsgBox("Invalid apply amount entered")
                    e.Cancel = True
                    Exit Sub
                End Try
            End If
            lrb.Rate(e.Col - 3) = d
        End If
        displayRecommendationFertilizer()
    End Sub
    ''' <summary>
    ''' Runs after a successful ValidateEdit. It writes the stored Selected flag or Rate back into
    ''' the edited evaluation cell (the last column is skipped), then redraws the nutrient grid.
    ''' </summary>
    Private Sub grdRecommendationFertilizer_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRecommendationFertilizer.AfterEdit
        Dim lrb As Recommendation.localRecommendationBlend = grdRecommendationFertilizer.Rows(e.Row).UserData
        If lrb Is Nothing Then Exit Sub
        Dim i As Integer = e.Col - 3
        ' Negative i means one of the fixed columns 0 to 2 was edited.
        If i < 0 Then Exit Sub
        If e.Col < grdRecommendationFertilizer.Cols.Count - 1 Then
            If lrb.IsTestType Then
                grdRecommendationFertilizer.Item(e.Row, e.Col) = lrb.Selected(i)
            Else
                grdRecommendationFertilizer.Item(e.Row, e.Col) = lrb.Rate(i)
            End If
        End If
        displayRecommendationNutrient()
    End Sub
#End Region
#Region "Grid owner draw for border"
    ''' <summary>
    ''' Summary grid: every column except the first and last gets a 2-pixel right border.
    ''' </summary>
    Private Sub grdRecommendationSummary_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdRecommendationSummary.OwnerDrawCell
        e.DrawCell()
        Dim i As Integer = e.Col
        Select Case i
            Case 0, grdRecommendationSummary.Cols.Count - 1
                Exit Sub
        End Select
        Dim g As Graphics = e.Graphics
        Dim rect As Rectangle = e.Bounds
        rect.X = rect.Right - 2
        rect.Width = 2
        g.FillRectangle(m_bdrBrush, rect)
    End Sub
    ''' <summary>
    ''' Same pair rule as the analyte grid: only the second column of each pair, excluding the last
    ''' column, gets a border.
    ''' </summary>
    Private Sub grdRecommendationNutrient_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdRecommendationNutrient.OwnerDrawCell
        e.DrawCell()
        Dim i As Integer = (e.Col - 1) \ 2
        Dim colGroup As Integer = i * 2 + 1
        Select Case e.Col
            Case 0, grdRecommendationNutrient.Cols.Count - 1, colGroup
                Exit Sub
        End Select
        Dim g As Graphics = e.Graphics
        Dim rect As Rectangle = e.Bounds
        rect.X = rect.Right - 2
        rect.Width = 2
        g.FillRectangle(m_bdrBrush, rect)
    End Sub
    ''' <summary>
    ''' Fertilizer grid: the three fixed columns and the last column get no border, and each
    ''' evaluation column does.
    ''' </summary>
    Private Sub grdRecommendationFertilizer_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdRecommendationFertilizer.OwnerDrawCell
        e.DrawCell()
        Select Case e.Col
            Case 0, 1, 2, grdRecommendationFertilizer.Cols.Count - 1
                Exit Sub
        End Select
        Dim g As Graphics = e.Graphics
        Dim rect As Rectangle = e.Bounds
        rect.X = rect.Right - 2
        rect.Width = 2
        g.FillRectangle(m_bdrBrush, rect)
    End Sub
#End Region
    ''' <summary>
    ''' Copies one horizontal offset to the summary, nutrient and fertilizer grids, keeping each
    ''' grid's vertical position, so their columns line up.
    ''' </summary>
    Private Sub scrollRecommendation(ByVal x As Integer)
        grdRecommendationSummary.ScrollPosition = New System.Drawing.Point(x, grdRecommendationSummary.ScrollPosition.Y)
        grdRecommendationNutrient.ScrollPosition = New System.Drawing.Point(x, grdRecommendationNutrient.ScrollPosition.Y)
        grdRecommendationFertilizer.ScrollPosition = New System.Drawing.Point(x, grdRecommendationFertilizer.ScrollPosition.Y)
    End Sub
#Region "Comments"
    ''' <summary>
    ''' Redraws the tab first, then refreshes the comment combo for the newly selected tab:
    ''' cboComments2 for the recommendation tab and cboComments for the evaluation tab. Other tabs
    ''' stop after displayTab.
    ''' </summary>
    Private Sub TabControl_Recommendation_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles TabControl_Recommendation.SelectedTabChanged
        displayTab()
        Dim cbo As New ComboBox
        Dim srcp As String = ""
        If TabControl_Recommendation.SelectedTab Is TabItem_Recommendation Then
            srcp = "cboComments2"
        ElseIf TabControl_Recommendation.SelectedTab Is TabItem_Evaluation Then
            srcp = "cboComments"
        Else
            Exit Sub
        End If
        ' Find with True also searches nested containers; the first control with that name is the
        ' one refreshed, replacing the placeholder ComboBox made above.
        If Me.Controls.Find(srcp, True).Length > 0 Then
            cbo = Me.Controls.Find(srcp, True).First
            RefreshComment(cbo)
        End If
    End Sub

#End Region

End Class
