' Event handlers for the recommendation detail form's action buttons and the actual-fertilizer
' grid. Evaluation comments are opened for the analyte and evaluation under the grid cursor.
' Status changes, assumptions and the base recommendation are handled here. The handlers edit,
' copy and reorder recommended and actual blends, then print, preview, export or email the
' recommendation report. Grid handlers read and write the blend objects stored in each row's
' UserData, and every display refresh redraws from m_localRecommendation. Each report action first
' checks print parameters and calls updateLocalRecommendation so the report reflects the form's
' current edits.
Imports SoilMate.Recommendation
Imports SoilMate.Data
Imports SoilMate.Linq
Imports System.IO
Imports System.Web

Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

#Region "Setup"

    Private Sub btnEvaluationComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEvaluationComments.Click
        ' Grid row 0 is the header, so grid row 1 maps to analyte data row 0 and the header row
        ' yields a negative index that is ignored.
        Dim nRow As Integer = grdEvaluationAnalyte.Row - 1
        If nRow < 0 Then Exit Sub
        Dim localEvaluation As localRecommendationEvaluation
        Dim localAnalyte As localRecommendationEvaluationAnalyte = Nothing
        Dim labTestDepthDesc As String = ""

        Try
            ' Columns pair up per evaluation: column 1 maps to evaluation 0, and from column 3 on
            ' Col \ 2 is used, so columns 3 and 4 map to evaluation 1 and columns 5 and 6 to
            ' evaluation 2. An index the collection rejects raises an exception, which is reported
            ' as no comments being available.
            If grdEvaluationAnalyte.Col < 3 Then
                localEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(grdEvaluationAnalyte.Col - 1)
            Else
                localEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(grdEvaluationAnalyte.Col \ 2)
            End If
        Catch ex As Exception
            MsgBox("No appropriate comment(s) available.", MsgBoxStyle.Information, "Comment")
            Exit Sub
        End Try

        ' Only odd columns carry comments; an even column still resolves an evaluation above but
        ' always ends in the "no comments" message.
        If grdEvaluationAnalyte.Col Mod 2 = 0 Then
            MsgBox("No appropriate comment(s) available.", MsgBoxStyle.Information, "Comment")
        Else
            Dim dlg As New frmDetailEvaluationComments
            With dlg
                Dim analyteRow As DataRow = m_localRecommendation.dtRecommendationAnalytes.Rows(nRow)
                .localRecommendation = m_localRecommendation
                .AnalyteID = analyteRow.Item("AnalyteID")
                ' Nutrient analytes never have depth comments, so the dialog is abandoned before
                ' it is shown.
                If analyteRow.Item("AnalyteTypeID") = AnalyteTypes.Nutrient Then
                    MsgBox("No appropriate comment(s) available.", MsgBoxStyle.Information, "Comment")
                    Exit Sub
                Else
                    Try
                        ' The analyte lookup runs against the evaluation's Extra collection; any
                        ' failure there is treated the same as having no comment.
                        localAnalyte = localEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(.AnalyteID)
                    Catch ex As Exception
                        MsgBox("No appropriate comment(s) available.", MsgBoxStyle.Information, "Comment")
                        Exit Sub
                    End Try
                End If
                .AnalyteName = analyteRow.Item("Description")
                ' Sample depth is only looked up when the licence shows this detail. Otherwise
                ' labTestDepthDesc stays empty and the header reads "Depth:  (name)". The first
                ' prelogged lab test matching the evaluation's LabTestID supplies the "from - to"
                ' range.
                If g_currentUserLicenceDetail.ShowSMEA() Then
                    Dim dataContext As New SoilMate_LinqDataContext(g_connectionString)
                    Dim labTest As Linq.LabTestPrelogged = (From x In dataContext.LabTestPreloggeds _
                                                       Where x.LabTestID = localEvaluation.LabTestID _
                                                       Select x).FirstOrDefault()
                    If labTest IsNot Nothing Then
                        labTestDepthDesc = labTest.SampleDepthFrom & " - " & labTest.SampleDepthTo
                    End If
                End If
                ' The dialog receives the form's current rich text so the user edits it in place
                ' rather than starting from the stored value.
                .EvaluationComments = rtfEvaluationComments.rtf
                If localAnalyte Is Nothing Then
                    MsgBox("No appropriate comment(s) available.", MsgBoxStyle.Information, "Comment")
                Else
                    ' A missing actual comment still shows the depth and evaluation header, with a
                    ' placeholder line underneath.
                    If localAnalyte.actualComment Is Nothing Then
                        .DepthComments = "Depth: " & labTestDepthDesc & " (" & localEvaluation.Evaluation.EvaluationName & ") " & vbCrLf & "[Comment not available.]"
                    Else
                        .DepthComments = "Depth: " & labTestDepthDesc & " (" & localEvaluation.Evaluation.EvaluationName & ") " & vbCrLf & localAnalyte.actualComment
                    End If
                    .EvaluationID = localEvaluation.EvaluationID
                    ' On OK both rich text boxes are refreshed. The recommendation comments are
                    ' read back from the shared localRecommendation object, which the dialog may
                    ' have changed as well.
                    If .ShowDialog() = DialogResult.OK Then
                        rtfEvaluationComments.rtf = .EvaluationComments
                        rtfRecommendationComments.rtf = .localRecommendation.Recommendation.RecommendationComments

                    End If
                    .Dispose()
                    dlg = Nothing
                End If
            End With
        End If
    End Sub

    Private Sub cmdChangeStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cmdChangeStatus.Click
        If MsgBox( _
                "The change of status will require the current recommendation to be saved, do you wish to continue?", _
                MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            ' The original status is captured before it is forced to Draft, because the save that
            ' follows always writes a Draft record.
            Dim status As Data.Recommendation.RecommendationStatusIDs = Me.m_RecommendationStatusID
            If m_RecommendationStatusID <> Data.Recommendation.RecommendationStatusIDs.Draft Then
                m_RecommendationStatusID = Data.Recommendation.RecommendationStatusIDs.Draft
            End If

            saveRecommendation(False)
            ' A recommendation that was already Draft is promoted to current after the save. It is
            ' then reloaded in edit mode so the form shows the new status. Any other status ends
            ' as Draft and only the display is refreshed.
            If status = Data.Recommendation.RecommendationStatusIDs.Draft Then
                Data.Recommendation.RecommendationToCurrent(m_recommendation.ID, False)
                If Not m_Recommendation.loadDetail(Data.EditModes.Edit, m_Recommendation.ID) Then
                    MsgBox("Error reloading Recommendation details" & vbCrLf & _
                            "Error: " & m_Recommendation.LastError)
                End If
                displayDetail()
                Cursor.Current = Cursors.Default
            Else
                displayDetail()
            End If
        End If
    End Sub

    Private Sub btnAssumptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssumptions.Click
        ' Edit mode loads an existing assumptions record; if none loads, Add mode prepares a new
        ' one for the same recommendation ID.
        Dim bOK As Boolean = m_Recommendation.RecommendationRALTEVIA.loadDetail(EditModes.Edit, m_Recommendation.ID)
        If Not bOK Then
            bOK = m_Recommendation.RecommendationRALTEVIA.loadDetail(EditModes.Add, _
                                                                m_Recommendation.ID)
        End If

        If bOK Then
            Dim dlg As New frmDetailRecommendationRALTEVIA(m_Recommendation.RecommendationRALTEVIA, _
                                                                m_LocalRecommendation)
            dlg.ShowDialog()
            dlg.Dispose()
        End If
        ' After the dialog closes, the assumptions are loaded again with the same Edit-then-Add
        ' fallback, so the in-memory object matches what is stored.
        bOK = m_Recommendation.RecommendationRALTEVIA.loadDetail(EditModes.Edit, m_Recommendation.ID)
        If Not bOK Then
            bOK = m_Recommendation.RecommendationRALTEVIA.loadDetail(EditModes.Add, _
                                                                m_Recommendation.ID)
        End If
    End Sub

    Private Sub btnBaseRecommendation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBaseRecommendation.Click
        ' A DBNull ID means no base recommendation is linked, and the click does nothing.
        ' formDetail can return Nothing, in which case no form is shown.
        If Not IsDBNull(m_Recommendation.BaseRecommendationID) Then
            Dim recommendation As New Data.Recommendation
            Dim DetailForm As frmDetailRecommendation = recommendation.formDetail(Data.EditModes.Edit, _
                                                                                  m_Recommendation.BaseRecommendationID)
            If Not DetailForm Is Nothing Then
                ShowForm(DetailForm)
            End If
        End If
    End Sub

    Private Sub grdActualFertilizer_CellButtonClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdActualFertilizer.CellButtonClick
        Dim blend As localRecommendationBlendActual
        ' Each data row stores its actual blend in UserData; rows without one, such as the header,
        ' are ignored.
        blend = DirectCast(grdActualFertilizer.Rows(e.Row).UserData, localRecommendationBlendActual)
        If blend Is Nothing Then Exit Sub
        ' Select Case tests the cases in order: column 0 picks the fertilizer, 1 the application
        ' comment, 2 the timing comment, and the last column sets one rate for every evaluation.
        Select Case e.Col
            Case 0
                Dim listFertilizer As New frmListFertilizer(blend, True, False)
                ' The fertilizer list is limited to the chosen crop cycle only while the sugar
                ' group is visible and a cycle is selected.
                If ebgSugar.Visible And Not cboiCropCycle.SelectedItem Is Nothing Then
                    listFertilizer.CropCycleID = cboiCropCycle.SelectedItem.name
                End If
                listFertilizer.ShowDialog()
                displayActualFertilizer()
                listFertilizer.Dispose()
            Case 1
                ' Both comment pickers list the current adviser's comments and preselect the
                ' blend's current ID. On OK the new ID is stored and the cell is updated from the
                ' resolved name, not redrawn.
                Dim list As New frmListSelection(New ApplicationComment(ApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID), _
                                                 blend.ApplicationCommentID, _
                                                 New Data.AdviserApplicationComment(Data.AdviserApplicationComment.KeyCols.AdviserID, g_currentUserAdviserID), _
                                                 False)
                If list.ShowDialog() = DialogResult.OK Then
                    blend.ApplicationCommentID = list.ID
                    grdActualFertilizer(e.Row, e.Col) = blend.ApplicationComment.applicationCommentName
                End If
                list.Dispose()
            Case 2
                Dim list As New frmListSelection(New TimingComment(TimingComment.KeyCols.AdviserID, g_currentUserAdviserID), _
                                 blend.TimingCommentID, _
                                 New Data.AdviserTimingComment(Data.AdviserTimingComment.KeyCols.AdviserID, g_currentUserAdviserID), _
                                 False)
                If list.ShowDialog() = DialogResult.OK Then
                    blend.TimingCommentID = list.ID
                    grdActualFertilizer(e.Row, e.Col) = blend.TimingComment.timingCommentName
                End If
                list.Dispose()
            Case grdActualFertilizer.Cols.Count - 1
                'Change all of the rates
                Dim ratedlg As New frmDetailRecommendationFertilizerRate
                Dim i As Integer
                If ratedlg.ShowDialog = DialogResult.OK Then
                    For i = 0 To m_localRecommendation.localRecommendationEvaluationCollection.Count - 1
                        ' The same rate goes into every evaluation slot of this blend, for example
                        ' 150 into slots 0, 1 and 2 when there are three evaluations.
                        blend.Rate(i) = ratedlg.Rate
                    Next
                    ratedlg.Dispose()
                    displayActualFertilizer()
                End If
        End Select
    End Sub

    Private Sub grdActualFertilizer_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdActualFertilizer.ValidateEdit
        Dim blend As localRecommendationBlendActual
        Dim i As Integer
        Dim bSelected As Boolean
        blend = DirectCast(grdActualFertilizer.Rows(e.Row).UserData, localRecommendationBlendActual)
        If blend Is Nothing Then Exit Sub

        ' Columns 0 to 2 are edited through cell buttons, and per-evaluation columns start at 3,
        ' so column 3 is evaluation index 0.
        If e.Col < 3 Then Exit Sub
        ' Test-type blends store a selected flag per evaluation instead of a rate, so the cell is
        ' a checkbox.
        If blend.isTestType Then
            'Apply amount is a check box
            'update through the current checked state
            bSelected = e.Checkbox = C1.Win.C1FlexGrid.CheckEnum.Checked
            ' A checkbox in the last column sets the flag for every evaluation and redraws the
            ' grid so the other cells show it.
            If e.Col = grdActualFertilizer.Cols.Count - 1 Then
                'The entire row needs to be updated. Make sure that everyone has the same value
                For i = 0 To m_localRecommendation.localRecommendationEvaluationCollection.Count - 1
                    blend.Selected(i) = bSelected
                Next
                displayActualFertilizer()
            Else
                blend.Selected(e.Col - 3) = bSelected
            End If
        Else
            'Apply amount is a value
            'Get the amount and save it
            Dim apply As String = grdActualFertilizer.Editor.Text
            Dim amount As Double = 0
            ' Blank text stores a rate of 0. Text such as "12.5" converts to 12.5, "-1" is
            ' rejected as negative, and text that will not convert is rejected by the Catch.
            If apply.Trim <> "" Then
                Try
                    amount = apply
                    If amount < 0 Then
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
            blend.Rate(e.Col - 3) = amount
        End If
    End Sub

    Private Sub grdActualFertilizer_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdActualFertilizer.AfterEdit
        Dim blend As localRecommendationBlendActual
        Dim index As Integer
        blend = DirectCast(grdActualFertilizer.Rows(e.Row).UserData, localRecommendationBlendActual)
        If blend Is Nothing Then Exit Sub

        ' Column 3 maps to evaluation index 0, so columns left of it are skipped.
        index = e.Col - 3
        If index < 0 Then Exit Sub
        'Update the grid with accurate values
        If e.Col < grdActualFertilizer.Cols.Count - 1 Then
            If blend.isTestType Then
                grdActualFertilizer(e.Row, e.Col) = blend.Selected(index)
            Else
                grdActualFertilizer(e.Row, e.Col) = blend.Rate(index)
            End If
        End If

    End Sub

    Private Sub btnCopyBlends_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyBlends.Click
        Dim sourceBlend As localRecommendationBlend
        Dim destinationBlend As localRecommendationBlendActual
        Dim i As Integer
        'Copy all of the blend information into an actual
        For Each sourceBlend In m_localRecommendation.localRecommendationBlendCollection
            'Create an actual
            destinationBlend = New localRecommendationBlendActual
            'Add it to the collection
            m_localRecommendation.localRecommendationBlendActualCollection.Add(destinationBlend)
            With destinationBlend
                'Setup all of the appriopriate data into the actual
                .ApplicationCommentID = sourceBlend.ApplicationCommentID
                .TimingCommentID = sourceBlend.TimingCommentID
                .BlendSelection = sourceBlend.BlendSelection
                ' Only the blend ID that matches the selection kind is copied; the other stays at
                ' its default.
                Select Case .BlendSelection
                    Case BlendSelections.FPDBlend
                        .FPDBlendID = sourceBlend.FPDBlendID
                    Case BlendSelections.OtherBlend
                        .OtherBlendID = sourceBlend.OtherBlendID
                End Select
                .FPDApplicationTypeID = sourceBlend.FPDApplicationTypeID
                ' Rates are copied for every evaluation index, so source and destination share the
                ' same evaluation ordering.
                For i = 0 To m_localRecommendation.localRecommendationEvaluationCollection.Count - 1
                    .Rate(i) = sourceBlend.Rate(i)
                Next
            End With
        Next
        displayActualFertilizer()
    End Sub

    Private Sub btnMoveFertlizerUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFertlizerUp.Click

        ' On the recommendation tab, rows are swapped among the blends of the selected crop cycle.
        ' On the actual tab, grid row r is collection index r - 1.
        If Me.TabControl_Recommendation.SelectedTab Is Me.TabItem_Recommendation Then
            'Recommendation
            If swapFertlizerRow(grdRecommendationFertilizer.Row, True) Then
                displayRecommendationFertilizer()
                grdRecommendationFertilizer.Row -= 1
            End If
        Else
            'Actual
            If grdActualFertilizer.Row > 1 Then
                swapActualFertlizerRow(grdActualFertilizer.Row - 1)
                displayActualFertilizer()
                grdActualFertilizer.Row -= 1
            End If
        End If
    End Sub

    Private Sub btnMoveFertlizerDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFertlizerDown.Click

        If Me.TabControl_Recommendation.SelectedTab Is Me.TabItem_Recommendation Then
            'Recommendation
            If swapFertlizerRow(grdRecommendationFertilizer.Row, False) Then
                displayRecommendationFertilizer()
                grdRecommendationFertilizer.Row += 1
            End If
        Else
            ' The selection must sit above the last blend. For grid row 2 of four blends, indexes
            ' 2 and 1 are swapped and the selection moves to row 3.
            If grdActualFertilizer.Row > 0 And grdActualFertilizer.Row < m_localRecommendation.localRecommendationBlendActualCollection.Count Then
                swapActualFertlizerRow(grdActualFertilizer.Row)
                displayActualFertilizer()
                grdActualFertilizer.Row += 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a swap was made; the caller redraws and moves the selection only in
    ''' that case.
    ''' </summary>
    Private Function swapFertlizerRow(ByVal nRow As Integer, ByVal bMoveUp As Boolean) As Boolean
        Dim cropCycleId As Integer = 1
        ' With no crop cycle selected, cycle 1 is assumed.
        If Not Me.cboiCropCycle.SelectedItem Is Nothing Then cropCycleId = Me.cboiCropCycle.SelectedItem.name
        'Defines which rows in our collection correspond to the crop cycle
        Dim RowLookup As New Dictionary(Of Integer, Integer)

        'Identify the rows that we need to swap
        Dim ItemRow As Integer = 1
        ' The grid shows only the blends of one crop cycle, so visible rows 1, 2, 3 are mapped to
        ' their collection positions. For cycles [1, 2, 1, 1] and cycle 1 the map is {1:0, 2:2,
        ' 3:3}, and moving row 2 up swaps indexes 2 and 0.
        For j As Integer = 0 To m_localRecommendation.localRecommendationBlendCollection.Count - 1
            If m_localRecommendation.localRecommendationBlendCollection(j).CropCycleID = cropCycleId Then
                RowLookup.Add(ItemRow, j)
                ItemRow += 1
            End If
        Next
        ' nRow must be a visible data row from 1 to the map count; other values are not keys of
        ' the map.
        Dim SourceRowIndex As Integer = RowLookup.Item(nRow)
        Dim DestinationRowIndex As Integer
        If bMoveUp Then
            'Check item above currect row
            If nRow > 1 Then
                DestinationRowIndex = RowLookup.Item(nRow - 1)
            Else
                ' Row 1 is the first visible blend and cannot move up; the last visible row cannot
                ' move down.
                Return False
            End If
        Else
            'Check item below currect row
            If nRow < RowLookup.Count Then
                DestinationRowIndex = RowLookup.Item(nRow + 1)
            Else
                Return False
            End If
        End If
        'Swap the local items
        Dim fert As localRecommendationBlend = m_localRecommendation.localRecommendationBlendCollection(SourceRowIndex)
        ' Only the two collection slots are exchanged, so blends of other crop cycles keep their
        ' positions.
        m_localRecommendation.localRecommendationBlendCollection(SourceRowIndex) = m_localRecommendation.localRecommendationBlendCollection(DestinationRowIndex)
        m_localRecommendation.localRecommendationBlendCollection(DestinationRowIndex) = fert
        Return True
    End Function

    Private Sub swapActualFertlizerRow(ByVal row As Integer)
        ' Swaps index row with index row - 1, so row must be at least 1.
        Dim fert As localRecommendationBlendActual = m_localRecommendation.localRecommendationBlendActualCollection(row)
        m_localRecommendation.localRecommendationBlendActualCollection(row) = m_localRecommendation.localRecommendationBlendActualCollection(row - 1)
        m_localRecommendation.localRecommendationBlendActualCollection(row - 1) = fert
    End Sub

    Private Sub btnNutrientBalanceLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNutrientBalanceLink.Click
        ' The dialog works on the shared local recommendation, so any changes it makes apply to it
        ' directly.
        Dim bl As New frmDetailRecommendationNutrientBalanceLink(m_localRecommendation)

        bl.ShowDialog()
        bl.Dispose()

    End Sub
#End Region

#Region "Printing"
    Private Sub btnPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        'Check if the label and logo exists
        If Not checkPrintParameters() Then Exit Sub

        'Update local recommendation
        updateLocalRecommendation()

        'Obtain the report file
        Dim rpt As DataDynamics.ActiveReports.ActiveReport3
        Try

            Me.Cursor = Cursors.WaitCursor
            'Get the recommendation report
            rpt = getRecomendationReport()
            ' A Nothing report ends the action quietly; the Finally block still restores the
            ' cursor.
            If rpt Is Nothing Then Exit Sub

            Call printPreview(rpt, True, True, True)
        Catch ex As Exception
            MsgBox("Error in launchReport: " & ex.Message, MsgBoxStyle.OkOnly, "Project Error")
        Finally
            Me.Cursor = Cursors.Default
            rpt = Nothing
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        'Check if the label and logo exists
        If Not checkPrintParameters() Then Exit Sub

        'Update local recommendation
        updateLocalRecommendation()

        'Obtain the report file
        Dim rpt As DataDynamics.ActiveReports.ActiveReport3
        Try

            Me.Cursor = Cursors.WaitCursor
            'Get the recommendation report
            rpt = getRecomendationReport()
            If rpt Is Nothing Then Exit Sub
            ' The report is run synchronously so its document is complete before it is printed.
            rpt.Run(False)

            rpt.Document.Print(True, False)

        Catch ex As Exception
            MsgBox("Error printing report: " & ex.Message)
        Finally
            rpt = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub btnPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDF.Click
        Dim Res As DialogResult
        Dim rpt As DataDynamics.ActiveReports.ActiveReport3
        Dim filePath As String

        'Check if the label and logo exists
        If Not checkPrintParameters() Then Exit Sub

        'Update local recommendation
        updateLocalRecommendation()

        Dim dlg As New System.Windows.Forms.SaveFileDialog
        'Obtain the user's file location
        With dlg
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".pdf"
            .Filter = "Portable Document Format|*.pdf"
            .FilterIndex = 1
            ' The start folder comes from the saved ReportPath setting, defaulting to the user's
            ' documents folder. The chosen folder is written back to that setting after a
            ' successful selection.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "ReportPath", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Report Export file selection"
            Res = .ShowDialog()
            filePath = .FileName
            .Dispose()
        End With
        If Res <> DialogResult.OK Then Exit Sub

        ' Pending window messages are processed so the closed dialog's area repaints before the
        ' export runs.
        Application.DoEvents()

        'Save the path to the default start location
        SaveSetting(ApplicationTitle, "System", "ReportPath", Path.GetDirectoryName(filePath))

        'Set the file location codes
        Dim eds As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
        Me.Cursor = Cursors.WaitCursor
        Try
            'Get the recommendation report
            rpt = getRecomendationReport()
            If rpt Is Nothing Then Exit Sub
            rpt.Run(False)
            ' The PDF is written as version 1.3 to the path the user chose; the dialog's overwrite
            ' prompt has already confirmed any existing file.
            eds.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.PDF13
            eds.Export(rpt.Document, filePath)
        Catch ex As Exception
            MsgBox("Error exporting PDF file: " & ex.Message)
        Finally
            rpt = Nothing
            eds = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        Dim rpt As DataDynamics.ActiveReports.ActiveReport3
        Dim filePath As String
        Try
            Me.Cursor = Cursors.WaitCursor
            'Check if the label and logo exists
            If Not checkPrintParameters() Then Exit Sub

            'Update local recommendation
            updateLocalRecommendation()
            ' GetTempFileName creates an empty .tmp file and returns its full path, which
            ' Path.Combine keeps unchanged. The name is given a .pdf extension for the export, and
            ' the empty .tmp file is removed on the next line.
            filePath = Path.ChangeExtension(Path.Combine(Path.GetTempPath, Path.GetTempFileName), ".pdf")
            File.Delete(Path.ChangeExtension(filePath, ".tmp"))
            Dim econv As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
            Try
                'Get the recommendation report
                rpt = getRecomendationReport()
                If rpt Is Nothing Then Exit Sub
                rpt.Run(False)
                econv.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.PDF13
                econv.Export(rpt.Document, filePath)
            Catch ex As Exception
                MsgBox("Error exporting PDF file - " & ex.Message)
                ' If the export fails, the email step is skipped; the outer Finally still restores
                ' the cursor.
                Exit Sub
            Finally
                rpt = Nothing
                econv = Nothing
            End Try
            Try
                ' The temporary PDF is attached under the name Report.pdf. A send failure is
                ' reported, and the temporary file is deleted either way.
                Email.SendEmail(filePath, "Report.pdf", "", "Report PDF")
            Catch ex As Exception
                MsgBox("Error Sending Email - " & ex.Message)
            End Try
            File.Delete(filePath)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region


End Class
