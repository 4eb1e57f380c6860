' Saves the recommendation edited on this form, checks its name and fertilizer blends before
' saving, and runs the edit, button and drawing events of the evaluation grids. saveRecommendation
' is the entry point: for sugarcane recommendations it asks whether linked paddocks should be
' updated, then calls doSave, then reloads m_recommendation. doSave commits pending grid edits,
' validates, optionally renames for Save As, copies form values into m_recommendation and hands it
' to m_localRecommendation.saveRecommendation. In the evaluation grids, grid column c always maps
' to evaluation index c - 1, because column 0 holds row labels.
Imports Microsoft.VisualBasic.Strings
Imports SoilMate.ExceptionHelper
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports SoilMate.ViewMapHelper
Imports SoilMate.LabTestHelper

Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

#Region "Declares"

#End Region

#Region "Load Form"
    ''' <summary>
    ''' Fills grid row CurRow of grdActualFertilizer for one actual blend. Columns 0 to 2 hold the
    ''' blend name, application comment and timing comment, and columns from 3 on hold one cell per
    ''' evaluation. In test mode these cells are ticks; otherwise they are rates, and a total is
    ''' written at the end of the row.
    ''' </summary>
    Private Sub displayActualFertilizerDetail( _
      ByVal localRecommendationBlendActual As Recommendation.localRecommendationBlendActual, _
      ByVal CurRow As Integer, _
      ByVal IsTestType As Boolean _
    )
        ' Blend with ID 0 and no selection; it is used only to call ApplicationApplyRateText when
        ' formatting the row total.
        Dim defaultBlend As New Recommendation.Blend(0, Recommendation.BlendSelections.None)

        Dim styleRange As CellRange

        ' Keeps the blend object on the row so handlers can recover it from the grid row.
        grdActualFertilizer.Rows(CurRow).UserData = localRecommendationBlendActual
        grdActualFertilizer(CurRow, 0) = localRecommendationBlendActual.Blend.BlendName

        grdActualFertilizer(CurRow, 1) = _
          localRecommendationBlendActual.ApplicationComment.applicationCommentName
        grdActualFertilizer(CurRow, 2) = _
          localRecommendationBlendActual.TimingComment.timingCommentName

        If IsTestType Then
            ' Test mode types columns 3 through 3 + Count as Boolean check boxes. With two
            ' evaluations that is columns 3, 4 and 5.
            styleRange = grdActualFertilizer.GetCellRange(CurRow, 3, CurRow, 3 + m_localRecommendation.localRecommendationEvaluationCollection.Count)
            styleRange.StyleNew.DataType = GetType(Boolean)
            styleRange.StyleNew.ImageAlign = ImageAlignEnum.CenterCenter
        Else
            ' Rate mode types only the per-evaluation columns as Double. With two evaluations that
            ' is columns 3 and 4, and the next call makes column 5 a String cell for the total
            ' text.
            styleRange = grdActualFertilizer.GetCellRange(CurRow, 3, CurRow, 3 + m_localRecommendation.localRecommendationEvaluationCollection.Count - 1)
            styleRange.StyleNew.DataType = GetType(Double)
            styleRange.StyleNew.TextAlign = TextAlignEnum.CenterCenter

            styleRange = grdActualFertilizer.GetCellRange(CurRow, 3 + m_localRecommendation.localRecommendationEvaluationCollection.Count)
            styleRange.StyleNew.DataType = GetType(String)
            styleRange.StyleNew.TextAlign = TextAlignEnum.CenterCenter

        End If

        ' BlendArea sums rate × area over every evaluation and feeds the total text. It stays 0 in
        ' test mode.
        Dim BlendArea As Double = 0D
        Dim blendRate As Double = 0D
        Dim Area As Double = 0D
        For i = 0 To m_localRecommendation.localRecommendationEvaluationCollection.Count - 1
            If IsTestType Then
                grdActualFertilizer(CurRow, 3 + i) = localRecommendationBlendActual.Selected(i)
            Else
                blendRate = localRecommendationBlendActual.Rate(i)
                grdActualFertilizer(CurRow, 3 + i) = blendRate
                ' A DBNull section area passes 0 as the fallback to getPaddockArea, so the lookup
                ' by section ID still runs. Otherwise the stored area is passed.
                If IsDBNull(m_localRecommendation.localRecommendationEvaluationCollection(i).PaddockSection.Area) Then
                    Area = getPaddockArea(m_localRecommendation.localRecommendationEvaluationCollection(i).PaddockSection.ID, 0D)
                Else
                    Area = getPaddockArea(m_localRecommendation.localRecommendationEvaluationCollection(i).PaddockSection.ID, _
                                                    m_localRecommendation.localRecommendationEvaluationCollection(i).PaddockSection.Area)
                End If
                ' Example: rates 100 and 50 on areas 2 and 3 give 100 × 2 + 50 × 3 = 350. An area
                ' that convDouble cannot convert counts as 0.
                BlendArea += (blendRate * Data.DataUtil.convDouble(Area, 0D))
            End If
        Next


        If Not IsTestType Then
            ' The total text is built from the summed BlendArea and the blend's application type,
            ' cast to BlendApplicationTypes. The column index is taken from
            ' grdRecommendationFertilizer's last column.
            grdActualFertilizer(CurRow, grdRecommendationFertilizer.Cols.Count - 1) = _
              defaultBlend.ApplicationApplyRateText(BlendArea, CType(localRecommendationBlendActual.FPDApplicationTypeID, Recommendation.BlendApplicationTypes))
        End If


    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Returns True only when doSave succeeds and the recommendation reloads. Each failure shows a
    ''' message box and returns False.
    ''' </summary>
    Private Function saveRecommendation(ByVal SaveAs As Boolean) As Boolean

        'once a recommendation has been assigned to paddock configurations, 
        'the recipe cannot be revised
        If hasEval(Recommendation.EvalModels.SoilMate_Sugarcane) Then

            ' Counts the paddock links stored for this recommendation's ID. The question is asked
            ' only when at least one link exists, so UpdateRecommendation is left untouched when
            ' there are none.
            Dim soilMateLinqDataContext As New Linq.SoilMate_LinqDataContext(g_connectionString)

            Dim SoilMatePaddockCount = (From soilMatePaddock In soilMateLinqDataContext.RecommendationSoilMatePaddocks _
                Where soilMatePaddock.RecommendationSoilMate.RecommendationID = m_localRecommendation.Recommendation.ID _
                Select soilMatePaddock.RecommendationSoilMateID).Count

            If SoilMatePaddockCount > 0 Then
                If MsgBox("Update recommendations of other paddocks configured with this recommendation?", _
                          MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' The flag follows the answer: True on Yes, False on No.
                    m_localRecommendation.localRecommendationSoilMate.UpdateRecommendation = True
                Else
                    m_localRecommendation.localRecommendationSoilMate.UpdateRecommendation = False
                End If
            End If

        End If


        ' The Finally block restores the default cursor on every path, including the early Return
        ' False exits and any exception.
        Me.Cursor = Cursors.WaitCursor
        Try
            If doSave(SaveAs) Then
                ' Reloads the saved record in Edit mode by its ID, so the form works on stored
                ' values after the save.
                If Not m_recommendation.loadDetail(Data.EditModes.Edit, m_recommendation.ID) Then
                    MsgBox("Error reloading Recommendation details" & vbCrLf & "Error: " & m_recommendation.LastError)
                    Return False
                End If
            Else
                MsgBox("Error updating Recommendation details" & vbCrLf & "Error: " & m_lastError)
                Return False
            End If
            Return True
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Returns False and sets m_lastError on each failure before the data layer is reached. On
    ''' success the result and error come from m_localRecommendation.saveRecommendation.
    ''' </summary>
    Private Function doSave(ByVal SaveAs As Boolean) As Boolean

        ' An open cell editor is committed first so its value takes part in the save.
        ' FinishEditing returns False when the grid rejects the pending value, and the save stops.
        If grdEvaluationAnalyte.Editor IsNot Nothing Then
            If Not grdEvaluationAnalyte.FinishEditing Then
                Return False
            End If
        End If

        If grdRecommendationFertilizer.Editor IsNot Nothing Then
            If Not grdRecommendationFertilizer.FinishEditing Then
                Return False
            End If
        End If

        ' Or, unlike OrElse, evaluates both validators, so both name and fertilizer problems are
        ' reported in one pass.
        Dim bError = False
        bError = bError Or Not validateRecommendationName()
        bError = bError Or Not validateFertilizer()

        If bError Then
            m_lastError = "Validation errors"
            Return False
        End If

        If SaveAs Then
            ' The dialog is prefilled with "(Copy) " plus the current name. Its chosen name
            ' replaces the text box only when the operator confirms with OK.
            Dim frmSaveAs As New frmDetailRecommendationSaveAs("(Copy) " & txtRecommendationName.Text)
            Try
                If Not frmSaveAs.ShowDialog = Windows.Forms.DialogResult.OK Then
                    m_lastError = "Save As cancelled by operator"
                    Return False
                End If
                txtRecommendationName.Text = frmSaveAs.RecommendationName
            Finally
                ' Dispose runs whether the dialog was confirmed or cancelled.
                frmSaveAs.Dispose()
                frmSaveAs = Nothing
            End Try
        End If

        With m_recommendation
            .RecommendationName = txtRecommendationName.Text

            ' Both branches copy the RTF text of the two comment boxes. The SoilMate branch first
            ' loads the prelogged lab test in Edit mode by its ID.
            If m_localRecommendation.localRecommendationSoilMate IsNot Nothing Then

                Dim preloggedUtil As New LabTest.LabTestPreloggedUtil
                preloggedUtil.LoadLabTestPrelogged(Data.EditModes.Edit, m_localRecommendation.localRecommendationSoilMate.LabTestPreloggedID, Nothing, True, False)

                Dim evaluationComments As String = ""
                Dim recommendationComments As String = ""
                evaluationComments = rtfEvaluationComments.rtf
                recommendationComments = rtfRecommendationComments.rtf
                .EvaluationComments = evaluationComments
                .RecommendationComments = recommendationComments
            Else
                Dim evaluationComments As String = ""
                Dim recommendationComments As String = ""
                evaluationComments = rtfEvaluationComments.rtf
                recommendationComments = rtfRecommendationComments.rtf
                .EvaluationComments = evaluationComments
                .RecommendationComments = recommendationComments
            End If

            ' A Save As copy always starts as Draft. Its status description is read from
            ' Ref_RecommendationStatus by ID, and appending "" keeps the text box assignment a
            ' string.
            If SaveAs Then
                m_recommendationStatusID = Data.Recommendation.RecommendationStatusIDs.Draft
                txtCurrentStatus.Text = m_dataUtil.GetDBField("Ref_RecommendationStatus", "RecommendationStatusID", "Description", CType(m_recommendationStatusID, Integer)) & ""
            End If

            .RecommendationStatusID = m_recommendationStatusID

        End With
        ' Refreshes the displayed name before saving, because the Save As dialog may have changed
        ' it.
        displayRecommendationName()
        doSave = m_localRecommendation.saveRecommendation(SaveAs, m_recommendation)
        ' LastError is copied whether or not the save succeeded. saveRecommendation shows it only
        ' on failure.
        m_lastError = m_localRecommendation.LastError
    End Function

    ''' <summary>
    ''' Shows the error marker as the focus leaves the box. e.Cancel is never set, so the user can
    ''' still move on with an invalid name.
    ''' </summary>
    Private Sub txtRecommendationName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRecommendationName.Validating
        validateRecommendationName()
    End Sub
    ''' <summary>
    ''' On failure the text is selected and the error provider shows the reason with
    ''' m_dataUtil.lastError. On success the marker is cleared and the name display is refreshed.
    ''' </summary>
    Private Function validateRecommendationName() As Boolean
        If Not Data.DataUtil.validateString(txtRecommendationName.Text, False) Then
            txtRecommendationName.Select(0, txtRecommendationName.Text.Length)
            erpDetail.SetError(txtRecommendationName, _
              "A Recommendation name must be entered" & vbCrLf & m_dataUtil.lastError)
            validateRecommendationName = False
            Exit Function
        End If

        erpDetail.SetError(txtRecommendationName, "")

        displayRecommendationName()

        validateRecommendationName = True

    End Function

    ''' <summary>
    ''' Only blends with an application comment are checked. For each one the application and timing
    ''' comments are reloaded by ID to confirm they still exist, and the product must still be
    ''' valid. The first problem shows a message and stops the loop.
    ''' </summary>
    Private Function validateFertilizer() As Boolean

        Dim localRecommendationBlend As Recommendation.localRecommendationBlend

        For Each localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
            If Not localRecommendationBlend.ApplicationComment Is Nothing Then
                Dim ApplicationComment As String = localRecommendationBlend.ApplicationComment.applicationCommentName
                ' The comment name is captured before loadDetail, so the message still names the
                ' old comment if reloading fails.
                If Not localRecommendationBlend.ApplicationComment.loadDetail(Data.EditModes.Edit, localRecommendationBlend.ApplicationCommentID) Then
                    MsgBox("Application Comment (" & ApplicationComment & ") for Blend " & localRecommendationBlend.Blend.BlendName & " no longer exists" & vbCrLf & localRecommendationBlend.ApplicationComment.LastError)
                    Return False
                End If

                Dim TimingComment As String = localRecommendationBlend.TimingComment.timingCommentName
                If Not localRecommendationBlend.TimingComment.loadDetail(Data.EditModes.Edit, localRecommendationBlend.TimingCommentID) Then
                    MsgBox("Timing Comment (" & TimingComment & ") for Blend " & localRecommendationBlend.Blend.BlendName & " no longer exists" & vbCrLf & localRecommendationBlend.TimingComment.LastError)
                    ' Exit Function leaves the Boolean result at its default, False, so this case
                    ' also fails validation.
                    Exit Function
                End If

                If Not localRecommendationBlend.Blend Is Nothing Then
                    If Not localRecommendationBlend.Blend.BlendValid Then
                        MsgBox("Product " & localRecommendationBlend.Blend.BlendName & " is no longer valid")
                        Return False
                    End If
                End If
            End If
        Next

        Return True
    End Function

#End Region

#Region "Evaluation Detail"
    ''' <summary>
    ''' Passes the resized column index on to gridSizeEvaluationDetail.
    ''' </summary>
    Private Sub grdEvaluationDetail_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEvaluationDetail.AfterResizeColumn
        gridSizeEvaluationDetail(e.Col)
    End Sub

    ''' <summary>
    ''' Passes the grid's horizontal scroll offset to scrollEvaluation.
    ''' </summary>
    Private Sub grdEvaluationDetail_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdEvaluationDetail.AfterScroll
        scrollEvaluation(grdEvaluationDetail.ScrollPosition.X)
    End Sub

    ''' <summary>
    ''' Handles the ellipsis button set up in grdEvaluationDetail_RowColChange. The row decides
    ''' which editor opens for the clicked evaluation column, and an OK result triggers a refresh.
    ''' rtn starts at DialogResult.None, so a form that fails to load never triggers a refresh.
    ''' </summary>
    Private Sub grdEvaluationDetail_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEvaluationDetail.CellButtonClick
        Dim rtn As DialogResult

        Select Case m_evaluationDetailRowCollection(e.Row).EvaluationDetail
            ' Each of these rows opens the lab test form. Columns without a lab test do nothing.
            Case EvaluationDetails.LabTestNo, EvaluationDetails.Sampling_Date,
                EvaluationDetails.Profile_Sampled,
                EvaluationDetails.Material_Sampled, EvaluationDetails.Plant_Weight,
                EvaluationDetails.Comparative_Growth_PIF,
                EvaluationDetails.Soil_Type_PIF, EvaluationDetails.Gravel_Present_PIF
                Dim localRecommendationEvaluation As _
                    Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(e.Col - 1)

                If localRecommendationEvaluation.LabTest Is Nothing Then
                    Exit Sub
                End If

                Dim AcceptableForm As Form = localRecommendationEvaluation.LabTest.formDetail(SoilMate.Data.EditModes.Edit, _
                    localRecommendationEvaluation.LabTest.ID)

                If AcceptableForm Is Nothing Then
                    MsgBox("Unable to load form for labTest" & vbCrLf & "Error: " & localRecommendationEvaluation.LabTest.LastError)
                Else
                    With AcceptableForm
                        rtn = .ShowDialog
                        .Dispose()
                    End With
                End If

                ' After the lab test is edited, every evaluation model listed in m_dtEvalModels is
                ' rerun for that lab test before the grids are redrawn.
                If rtn = System.Windows.Forms.DialogResult.OK Then
                    Cursor.Current = Cursors.WaitCursor

                    If Not m_dtEvalModels Is Nothing Then
                        For Each eamrw As DataRow In m_dtEvalModels.Rows
                            updateEvalModel(CType(eamrw("EvalModelID"), Recommendation.EvalModels), localRecommendationEvaluation.LabTest.ID)
                        Next
                    End If

                    displayEvaluationDetail()
                    displayRecommendationSummary()

                    Cursor.Current = Cursors.Default
                End If

            Case EvaluationDetails.Paddock
                Dim localRecommendationEvaluation As  _
                    Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(e.Col - 1)
                Dim mz As New Data.ManagementZone

                ' The paddock is reached through the section's management zone: the zone is loaded
                ' to obtain its PaddockID.
                mz.loadDetail(SoilMate.Data.EditModes.Edit, localRecommendationEvaluation.PaddockSection.ManagementZoneID)

                Dim paddockData As New Data.Paddock
                Dim frmPaddock As System.Windows.Forms.Form = paddockData.formDetail(SoilMate.Data.EditModes.Edit, mz.PaddockID)

                If frmPaddock Is Nothing Then
                    MsgBox("Unable to load form for Paddock" & vbCrLf & "Error: " & paddockData.LastError)
                Else

                    With frmPaddock
                        rtn = .ShowDialog
                        .Dispose()
                    End With

                End If
                If rtn = System.Windows.Forms.DialogResult.OK Then
                    displayEvaluationDetail()
                    displayRecommendationSummary()
                End If

            Case EvaluationDetails.Paddock_Section
                Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = _
                    m_localRecommendation.localRecommendationEvaluationCollection(e.Col - 1)
                Dim acceptable As System.Windows.Forms.Form = _
                    localRecommendationEvaluation.PaddockSection.formDetail(SoilMate.Data.EditModes.Edit,
                                                                            localRecommendationEvaluation.PaddockSection.ID)
                If acceptable Is Nothing Then
                    MsgBox("Unable to load form for PaddockSection" & vbCrLf & "Error: " & localRecommendationEvaluation.PaddockSection.LastError)
                Else

                    With acceptable
                        rtn = .ShowDialog
                        .Dispose()
                    End With

                End If

                If rtn = System.Windows.Forms.DialogResult.OK Then
                    displayEvaluationDetail()
                    displayRecommendationSummary()
                End If

            Case Else
                Dim evalform As frmDetailRecommendationEvaluation
                ' Every other detail row opens the evaluation editor on its one scenario.
                evalform = New frmDetailRecommendationEvaluation(m_localRecommendation.localRecommendationEvaluationCollection(e.Col - 1), 1)
                rtn = evalform.ShowDialog
                evalform.Dispose()
                If rtn = System.Windows.Forms.DialogResult.OK Then
                    displayEvaluationDetail()
                    displayRecommendationSummary()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Sets which column of grdEvaluationDetail may be edited each time the current cell moves.
    ''' Editing is switched off first, so column 0 and limited-access users stay read-only. Variety
    ''' and Area get a plain text editor, while other editable rows get the "..." button that raises
    ''' CellButtonClick.
    ''' </summary>
    Private Sub grdEvaluationDetail_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEvaluationDetail.RowColChange
        With grdEvaluationDetail
            .Cols(.Col).AllowEditing = False
            If .Col > 0 Then
                If Not m_userLimitedAccess Then
                    .Cols(.Col).AllowEditing = True
                    Select Case m_evaluationDetailRowCollection(.Row).EvaluationDetail
                        Case _
                            EvaluationDetails.Growing_Season, _
                            EvaluationDetails.Texture, _
                            EvaluationDetails.Colour, _
                            EvaluationDetails.Gravel
                            .Cols(.Col).AllowEditing = False
                        Case EvaluationDetails.Variety, EvaluationDetails.Area
                            .Cols(.Col).ComboList = ""
                        Case EvaluationDetails.LabTestNo
                            Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(.Col - 1)
                            ' A lab test row has no button when the evaluation has no lab test,
                            ' matching the early exit in CellButtonClick.
                            If localRecommendationEvaluation.LabTest Is Nothing Then
                                .Cols(.Col).AllowEditing = False
                            Else
                                .Cols(.Col).ComboList = "..."
                            End If
                        Case Else
                            .Cols(.Col).ComboList = "..."
                    End Select
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Column 0 holds labels and is never validated. Only the Area, Variety and Gravel rows act on
    ''' the edited text.
    ''' </summary>
    Private Sub grdEvaluationDetail_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdEvaluationDetail.ValidateEdit
        If e.Col = 0 Then Exit Sub

        With grdEvaluationDetail
            Dim Ed As String = .Editor.Text
            Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = m_localRecommendation.localRecommendationEvaluationCollection(e.Col - 1)
            Select Case m_evaluationDetailRowCollection(.Row).EvaluationDetail
                Case EvaluationDetails.Area
                    ' The area is saved straight to the paddock section record. A failed load or
                    ' update cancels the edit, and the grids below are redrawn either way.
                    If m_dataUtil.validateDouble(Ed, True, True) Then
                        With localRecommendationEvaluation.PaddockSection
                            If Not .loadDetail(SoilMate.Data.EditModes.Edit, .ID) Then
                                MsgBox("Error loading paddock section - " & .LastError, MsgBoxStyle.Exclamation)
                                e.Cancel = True
                            Else
                                .Area = Data.DataUtil.doubleToNull(Ed)
                                If Not .updateDetail(Nothing) Then
                                    MsgBox("Error updating paddock section - " & .LastError, MsgBoxStyle.Exclamation)
                                    e.Cancel = True
                                End If
                            End If
                        End With

                    Else
                        MsgBox("Invalid Rate entered - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
                        e.Cancel = True
                    End If
                    ' Area feeds the summary and the fertilizer totals, so all four grids are
                    ' redrawn after an area change.
                    displayEvaluationDetail()
                    displayRecommendationSummary()
                    displayRecommendationFertilizer()
                    displayActualFertilizer()

                Case EvaluationDetails.Variety
                    localRecommendationEvaluation.Extra.cropVariety = Ed
                Case EvaluationDetails.Gravel
                    With localRecommendationEvaluation.LabTest

                        Dim varG As Object = DBNull.Value

                        ' Empty text stores DBNull and clears the gravel value. Otherwise the text
                        ' must convert to a number from 0 to 100 inclusive. Example: "105" is
                        ' rejected, "abc" throws and is caught, and "40" is saved.
                        If Ed.Trim.Length > 0 Then

                            Try
                                varG = CType(Ed, Double)

                                If CType(varG, Double) < 0 Then
                                    MsgBox("Gravel (%) must be positive", MsgBoxStyle.Exclamation)
                                    e.Cancel = True
                                    Exit Sub
                                End If

                                If CType(varG, Double) > 100 Then
                                    MsgBox("Gravel (%) must be less than 100%", MsgBoxStyle.Exclamation)
                                    e.Cancel = True
                                    Exit Sub
                                End If

                            Catch
                                MsgBox("Invalid Gravel (%) entered")
                                e.Cancel = True
                                Exit Sub
                            End Try

                        End If

                        ' The lab test is reloaded before GravelPercent is set. A failed update
                        ' only shows a message and does not cancel the edit.
                        .loadDetail(SoilMate.Data.EditModes.Edit, .ID)

                        .labTestRALTEVIASoil.GravelPercent = varG

                        If Not .labTestRALTEVIASoil.updateDetail(Nothing) Then
                            MsgBox("Error updating LabTest Gravel (%) - " & .labTestRALTEVIASoil.LastError, MsgBoxStyle.Exclamation)
                        End If

                    End With

            End Select
        End With

    End Sub

    ''' <summary>
    ''' Draws each cell normally, then paints a 2-pixel strip with m_bdrBrush along its right edge.
    ''' The label column and the last column are skipped. Example: bounds X = 100, Width = 80 give a
    ''' strip at X = 178, Width 2.
    ''' </summary>
    Private Sub grdEvaluationDetail_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdEvaluationDetail.OwnerDrawCell
        e.DrawCell()

        Select Case e.Col
            Case 0, grdEvaluationDetail.Cols.Count - 1
                Exit Sub
        End Select

        Dim g As Graphics = e.Graphics
        Dim R As Rectangle = e.Bounds

        'draw the boundary
        R.X = R.Right - 2
        R.Width = 2

        g.FillRectangle(m_bdrBrush, R)

    End Sub

#End Region

    ''' <summary>
    ''' Flags that an analyte cell changed. The flag is only set here.
    ''' </summary>
    Private Sub grdEvaluationAnalyte_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEvaluationAnalyte.AfterEdit
        m_edited = True
    End Sub

    Private Sub grdEvaluationAnalyte_RowColChange(sender As System.Object, e As System.EventArgs) Handles grdEvaluationAnalyte.RowColChange
        RowColChange()
    End Sub
    ''' <summary>
    ''' Decides whether the current analyte column may be edited. getEvaluationAnalytePos fills
    ''' SelectCol, the evaluation and the analyte for the cell by reference. The select column is
    ''' editable only when the analyte has an enterprise analyte, the next column follows
    ''' getAllowEditTY, and all others are read-only. Row 0 leaves the setting as it was.
    ''' </summary>
    Private Sub RowColChange()
        With grdEvaluationAnalyte
            If .Col > 0 Then
                If m_userLimitedAccess Then
                    .Cols(.Col).AllowEditing = False
                Else
                    Dim localRecommendationEvaluation As Recommendation.localRecommendationEvaluation = Nothing
                    Dim localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte = Nothing
                    Dim TestTypeCol As Integer
                    Dim SelectCol As Integer
                    If .Row > 0 Then
                        getEvaluationAnalytePos(.Row, .Col, TestTypeCol, SelectCol, localRecommendationEvaluation, localRecommendationEvaluationAnalyte)

                        If localRecommendationEvaluationAnalyte Is Nothing Then
                            .Cols(.Col).AllowEditing = False
                        Else
                            Select Case .Col
                                Case SelectCol
                                    .Cols(.Col).AllowEditing = localRecommendationEvaluationAnalyte.getEnterpriseAnalyte IsNot Nothing
                                Case SelectCol + 1
                                    .Cols(.Col).AllowEditing = getAllowEditTY(localRecommendationEvaluation, localRecommendationEvaluationAnalyte, .Row)
                                Case Else
                                    .Cols(.Col).AllowEditing = False
                            End Select
                        End If
                    End If
                End If
            End If
        End With
    End Sub

End Class
