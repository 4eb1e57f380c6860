' Backs the prelogged lab test detail form's controls. Grid row and column changes go to
' setAssociatedEditing, the up and down buttons reorder the samples grid, and each Validating
' handler hands off to its own validate routine. Clicking an evaluation cell opens a parameter
' dialog that edits the shared m_labTestPreloggedUtil, and bulk density values are then copied
' back into the grid. Typing a purchase order number that already exists can load that order,
' which moves the form into edit mode and locks the laboratory choice.
Imports SoilMate.Data
Imports SoilMate.LabTest
Imports C1.Win.C1FlexGrid
Imports SoilMate.Recommendation

Partial Public Class frmDetailLabTestPrelogged4

    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Acts only when the clicked column is 7 or 9; any other column does nothing. The models are
    ''' checked in a fixed order: N plan grain, then N plan cotton, then sugarcane. The first model
    ''' the evaluation has decides which dialog opens, so an evaluation with more than one of these
    ''' models only shows the first. ShowNoParamMsg controls whether the user is told when none of
    ''' them applies.
    ''' </summary>
    Private Sub showEvalParamForm(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal e As RowColEventArgs, ByVal ShowNoParamMsg As Boolean)

        Select Case e.Col
            Case 7, 9

                Dim dr As C1.Win.C1FlexGrid.Row = myGrid.Rows(e.Row)
                ' A row whose Evaluation text gives no ID has no parameters to show.
                Dim evalID As Integer? = getEvalIDFromRow(CStr(dr("Evaluation")))
                If Not evalID.HasValue Then Exit Sub
                Dim eval As New Recommendation.Evaluation(evalID.Value)

                ' Check if evaluation has supplementary screen and if so, show the screen
                Dim result As DialogResult = DialogResult.None

                If eval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then

                    ' The dialog receives m_labTestPreloggedUtil, and the code below reads bulk
                    ' density back from that same object once the dialog closes.
                    Dim eParam As New frmEvaluationParameter(EvalModels.SoilMate_NPlanNGrain, evalID.Value, m_labTestPreloggedUtil)
                    result = eParam.ShowDialog()
                    eParam.Dispose()

                    ' A bulk density is written only when it has a value, so a cleared value
                    ' leaves the existing grid cell unchanged.
                    If m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity.HasValue Then
                        dr("BulkDensity") = m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity
                    End If

                    ' i maps each child record to a fixed row of grid_Samples, whatever grid
                    ' raised the event. Children 0, 1 and 2 go to rows 1, 2 and 3, and a fourth
                    ' child (i = 3) gets Nothing and is skipped.
                    Dim i As Integer = 0
                    Dim chDr As C1.Win.C1FlexGrid.Row = Nothing

                    For Each labTestPrelogged As Object In m_labTestPreloggedUtil.LabTestPreloggedChildCollection

                        Select Case i
                            Case 0
                                chDr = grid_Samples.Rows(1)
                            Case 1
                                chDr = grid_Samples.Rows(2)
                            Case 2
                                chDr = grid_Samples.Rows(3)
                            Case Else
                                chDr = Nothing
                        End Select

                        If Not chDr Is Nothing Then
                            ' The loop variable is typed Object, so LabTestPrelogged and
                            ' bulkdensity are resolved at run time through late binding.
                            If labTestPrelogged.LabTestPrelogged.bulkdensity IsNot Nothing Then
                                chDr("BulkDensity") = labTestPrelogged.LabTestPrelogged.bulkdensity
                            End If
                        End If
                        i += 1
                    Next

                ElseIf eval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then

                    ' Unlike the grain branch, the cotton branch does not copy any bulk density
                    ' back into the grid.
                    Dim eParam As New frmEvaluationParameter(EvalModels.SoilMate_NPlanNCotton, evalID.Value, m_labTestPreloggedUtil)
                    result = eParam.ShowDialog()
                    eParam.Dispose()

                ElseIf eval.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then
                    ' The sugarcane dialog is the only one that also receives m_paddock.
                    Dim eParam As New frmEvaluationParameter(EvalModels.SoilMate_Sugarcane, evalID.Value, m_labTestPreloggedUtil, m_paddock)
                    result = eParam.ShowDialog()
                    eParam.Dispose()

                Else
                    If ShowNoParamMsg Then MsgBox("No other parameters required for the selected evaluation.", MsgBoxStyle.Information, "Evaluation")

                End If
        End Select


    End Sub
#End Region

#Region "Grid Events"

    Private Sub grid_Samples_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Passing the sender lets the same setAssociatedEditing logic serve whichever grid
        ' changed.
        setAssociatedEditing(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
    End Sub

    Private Sub grid_SurfaceSample_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs)
        setAssociatedEditing(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
    End Sub

    Private Sub button_samplesUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveUp(grid_Samples)
    End Sub

    Private Sub button_samplesDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveDown(grid_Samples)
    End Sub

    Private Sub grid_AssociatedProfile_RowColChange(ByVal sender As Object, _
                                  ByVal e As System.EventArgs)
        setAssociatedEditing(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
    End Sub

    Private Sub button_GrainUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub button_GrainDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub button_CottonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub button_CottonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' FinishEditing commits any open cell edit first, so the typed value travels with the row. A
    ''' row moves up only if it sits below the first non-fixed row. With one fixed row, row 1 stays
    ''' put and row 3 becomes row 2.
    ''' </summary>
    Private Sub MoveUp(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim pRow As Integer

        With grid_AssociatedProfile
            .FinishEditing()
            pRow = .Row
            If pRow > .Rows.Fixed Then
                .Rows.MoveRange(pRow, 1, pRow - 1)
            End If
        End With

    End Sub

    ''' <summary>
    ''' The current row must be non-fixed and must not be the last row. With Rows.Count of 5, row 4
    ''' stays put and row 2 moves to row 3.
    ''' </summary>
    Private Sub MoveDown(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim pRow As Integer

        With grid_AssociatedProfile
            .FinishEditing()
            pRow = .Row
            If pRow >= .Rows.Fixed And pRow < .Rows.Count - 1 Then
                .Rows.MoveRange(pRow, 1, pRow + 1)
            End If
        End With

    End Sub

#End Region

#Region "Validating Fields"

    ''' <summary>
    ''' These Validating handlers never set e.Cancel themselves, so any reaction to bad input is
    ''' left to the matching validate routine.
    ''' </summary>
    Private Sub text_SampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateSampleDepthFrom()
    End Sub

    Private Sub text_SampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateSampleDepthTo()
    End Sub

    Private Sub text_SampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub text_SampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub text_GrainSampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub text_GrainSampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub text_CottonSampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub text_CottonSampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub text_GrainSampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateGrainSampleDepthFrom()
    End Sub

    Private Sub text_GrainSampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateGrainSampleDepthTo()
    End Sub

    Private Sub text_GrainBulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateGrainBulkDensity()
    End Sub

    Private Sub text_GrainTargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateGrainTargetYield()
    End Sub

    Private Sub text_GrainTargetProtein_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateGrainTargetProtein()
    End Sub

    Private Sub text_CottonSampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateCottonSampleDepthFrom()
    End Sub

    Private Sub text_CottonSampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateCottonSampleDepthTo()
    End Sub

    Private Sub text_CottonBulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateCottonBulkDensity()
    End Sub

    Private Sub text_CottonTargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateCottonTargetYield()
    End Sub

    Private Sub text_CottonNAppliedPreplant_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validateCottonNAppliedPreplant()
    End Sub

    Private Sub text_PUm1ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validatePUm1ManureRate()
    End Sub

    Private Sub text_PUm2ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validatePUm2ManureRate()

    End Sub

    Private Sub text_PUm3ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validatePUm3ManureRate()
    End Sub

    Private Sub text_PUm4ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        validatePUm4ManureRate()
    End Sub

#End Region

#Region "Sugar Validating Events"

    ''' <summary>
    ''' Reloads the sugar paddocks on every index change, including changes made by code as well as
    ''' by the user.
    ''' </summary>
    Private Sub combo_PaddockSection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadSugarPaddocks()
    End Sub

    Private Sub combo_PaddockSection_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim newpaddock As New Data.PaddockSection
    End Sub

#End Region

#Region " Checking Order "
    Private Sub cboLaboratory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' SelectedValue is read through late binding on sender. Only a numeric value leads to
        ' setProducts refreshing the samples grid.
        If IsNumeric(sender.selectedvalue.ToString) Then

            Dim labId As Long = sender.selectedValue

            setProducts(grid_Samples)

        End If

    End Sub


    Private Sub txtPurchaseOrderNo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#End Region

    Private Sub date_SampleDateTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#Region " SIF Form "
    Private Sub btnPrintSIFSOF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Nothing happens unless saveDetail succeeds. The ID is captured before the form closes
        ' because m_labTestPreloggedUtil is replaced afterwards.
        If saveDetail() Then
            Dim LabPreLoggedId As Integer? = New Integer?
            LabPreLoggedId = m_labTestPreloggedUtil.LabTestPrelogged.ID
            LabTestPreloggedUtil.PrintSIFSOF(LabPreLoggedId.Value, True)
            Me.Close()

            ' The saved record is reloaded in edit mode into a new util and opened in
            ' frmDetailLabTestPrelogged2 behind other windows. If the load fails, no form is
            ' opened.
            m_labTestPreloggedUtil = New LabTestPreloggedUtil()
            If Not m_labTestPreloggedUtil.LoadLabTestPrelogged(EditModes.Edit, LabPreLoggedId.Value, Nothing, True, False) Then Exit Sub

            Dim fdtp As New frmDetailLabTestPrelogged2(m_labTestPreloggedUtil)
            fdtp.Show()
            fdtp.SendToBack()
        End If

    End Sub
#End Region

#Region " Favorites "
    Private Sub chkFavorites_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Refreshes the evaluation lists twice with an empty filter, once with the flag True and
        ' once with False.
        listEvaluations("", True)
        listEvaluations("", False)
    End Sub
#End Region

#Region "Check PO exists"
    ''' <summary>
    ''' A blank order number re-enables the laboratory combo and stops there. Otherwise the code
    ''' finds the first prelogged test with the same order number and a laboratory set. The user is
    ''' prompted only in Add mode. Whether they choose OK or Cancel, the combo is then set to that
    ''' laboratory and disabled. Any exception is reported in a message box instead of being
    ''' rethrown.
    ''' </summary>
    Private Sub CheckPO()

        If DataUtil.isBlank(txtPurchaseOrderNo.Text) Then cboLaboratory.Enabled = True : Exit Sub

        Try
            Dim dc As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

            Dim lpt = (From LabTestPrelogged In dc.LabTestPreloggeds Where LabTestPrelogged.PurchaseOrderNo = txtPurchaseOrderNo.Text And LabTestPrelogged.LabID.HasValue).FirstOrDefault

            ' Because loadOrder switches m_editMode to Edit, a later check after a load finds Edit
            ' mode and does not prompt again.
            If Not lpt Is Nothing And m_editMode = EditModes.Add Then
                cboLaboratory.Enabled = True
                If MsgBox("Order # " & txtPurchaseOrderNo.Text & " exists in the system.  To load the order, click OK.  Otherwise click CANCEL to enter a different order number. " & vbNewLine & "Would you like to load the existing order?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Order number") = MsgBoxResult.Ok Then
                    loadOrder(txtPurchaseOrderNo.Text)
                End If
                cboLaboratory.SelectedValue = lpt.LabID.Value
                cboLaboratory.Enabled = False

            End If

        Catch ex As Exception
            MsgBox("Error loading Purchase order : " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Purchase Order")

        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Builds the order from its number and keeps its item count in m_itemCtr before anything is
    ''' displayed. It then switches to edit mode and disables the order number box so the loaded
    ''' order number cannot be changed.
    ''' </summary>
    Private Sub loadOrder(ByVal pPONo As String)

        m_PO = New Data.PurchaseOrder(pPONo)
        m_itemCtr = m_PO.POItemCollection.Count

        ' load the Purchase order information
        displayPO()

        ' load the extra summary labelss
        displaySummary()

        m_editMode = EditModes.Edit

        'disable the PO no text box
        txtPurchaseOrderNo.Enabled = False

    End Sub

End Class
