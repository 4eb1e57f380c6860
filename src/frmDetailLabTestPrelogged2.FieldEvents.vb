' Event handlers for a prelogged lab-test detail form. A click in an evaluation column opens a
' parameter dialog chosen by the evaluation's model, then copies bulk density back into the sample
' grid. Buttons reorder rows in the sample and associated-profile grids. Sample depth and date
' fields are mirrored between the main, grain and cotton copies, and Validating events go to the
' matching validate routines. The purchase order number can lock the laboratory choice. State is
' shared through m_labTestPreloggedUtil, which the dialogs read and the print path replaces with a
' freshly loaded instance.
Imports SoilMate.Linq
Imports SoilMate.Data
Imports SoilMate.LabTest
Imports System.ComponentModel
Imports JulianDay
Imports SoilMate.Data.ValidateUtil
Imports SoilMate.Recommendation

Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

#Region " Members "

#End Region

#Region " Toolbar "

#Region " Evaluation "

    ''' <summary>
    ''' Only columns 7 and 9 react. The evaluation id comes from the clicked row's Evaluation cell,
    ''' and the models are tested in a fixed order (grain, then cotton, then sugarcane), so an
    ''' evaluation holding several models only gets the first matching dialog. ShowNoParamMsg
    ''' decides whether the user is told that no dialog applies.
    ''' </summary>
    Private Sub showEvalParamForm(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs, ByVal ShowNoParamMsg As Boolean)

        Dim row As C1.Win.C1FlexGrid.Row
        Dim evalid As Nullable(Of Integer)
        Dim evalMan As SoilMate.Recommendation.Evaluation
        Dim result As DialogResult

        Select Case e.Col

            Case 7, 9

                row = myGrid.Rows(e.Row)

                evalid = getEvalIDFromRow(CStr(row("Evaluation")))
                evalMan = New SoilMate.Recommendation.Evaluation(evalid)
                result = DialogResult.None

                If evalMan.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then

                    Dim frmParams As New frmEvaluationParameter(EvalModels.SoilMate_NPlanNGrain, evalid, m_labTestPreloggedUtil)
                    result = frmParams.ShowDialog
                    frmParams.Dispose()

                    ' The parent's bulk density goes to the clicked row of myGrid, which may not
                    ' be grid_Samples. A Nothing value leaves the cell's existing value in place.
                    If m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity IsNot Nothing Then row("BulkDensity") = m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity

                    Dim index As Integer = 0
                    Dim targetRow As C1.Win.C1FlexGrid.Row = Nothing
                    ' Children are matched to grid_Samples by position: child n goes to row n+1.
                    ' With four children the index runs 0 to 3 and the fourth child gets no row,
                    ' so only the first three are ever written.
                    For Each i In m_labTestPreloggedUtil.LabTestPreloggedChildCollection
                        Select Case index
                            Case 0
                                targetRow = grid_Samples.Rows(1)
                            Case 1
                                targetRow = grid_Samples.Rows(2)
                            Case 2
                                targetRow = grid_Samples.Rows(3)
                            Case Else
                                targetRow = Nothing
                        End Select
                        If targetRow IsNot Nothing Then
                            ' Only non-Nothing bulk densities are copied, so a blank value in the
                            ' dialog never clears a grid cell.
                            If i.LabTestPrelogged.bulkdensity IsNot Nothing Then
                                targetRow("BulkDensity") = i.LabTestPrelogged.bulkdensity
                            End If
                        End If
                        index += 1
                    Next

                ElseIf evalMan.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then

                    Dim frmParams As New frmEvaluationParameter(EvalModels.SoilMate_NPlanNCotton, evalid, m_labTestPreloggedUtil)
                    result = frmParams.ShowDialog
                    frmParams.Dispose()

                ElseIf evalMan.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then

                    ' Only the sugarcane dialog also receives m_paddock.
                    Dim frmParams As New frmEvaluationParameter(EvalModels.SoilMate_Sugarcane, evalid, m_labTestPreloggedUtil, m_paddock)
                    result = frmParams.ShowDialog
                    frmParams.Dispose()


                Else
                    If ShowNoParamMsg Then MsgBox("No other parameters required for the selected evaluation.", MsgBoxStyle.Information, "Evaluation")
                End If
        End Select

    End Sub

#End Region

#Region " Associated Profile Grid "

    ''' <summary>
    ''' Each grid's current-cell change re-runs setAssociatedEditing for that grid.
    ''' </summary>
    Private Sub grid_Samples_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_Samples.RowColChange
        setAssociatedEditing(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
    End Sub

    Private Sub grid_SurfaceSample_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_SurfaceSample.RowColChange
        setAssociatedEditing(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
    End Sub

    Private Sub button_samplesUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_samplesUP.Click
        MoveUp(grid_Samples)
    End Sub

    Private Sub button_samplesDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SamplesDown.Click
        MoveDown(grid_Samples)
    End Sub

    Private Sub grid_AssociatedProfile_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_GrainAssociatedProfile.RowColChange, grid_CottonAssociatedProfile.RowColChange
        setAssociatedEditing(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid))
    End Sub

    Private Sub button_GrainUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainUp.Click
        MoveUp(grid_GrainAssociatedProfile)
    End Sub

    Private Sub button_GrainDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainDown.Click
        MoveDown(grid_GrainAssociatedProfile)
    End Sub

    Private Sub button_CottonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonUp.Click
        MoveUp(grid_CottonAssociatedProfile)
    End Sub

    Private Sub button_CottonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonDown.Click
        MoveDown(grid_CottonAssociatedProfile)
    End Sub

    ''' <summary>
    ''' FinishEditing commits any open cell editor before rows shift, so the typed value stays with
    ''' its row.
    ''' </summary>
    Private Sub MoveUp(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)

        grid_AssociatedProfile.FinishEditing()
        ' Rows at or above Rows.Fixed are never moved into. With Fixed = 1, a current row of 1
        ' does nothing and a current row of 3 moves to 2.
        If grid_AssociatedProfile.Row > grid_AssociatedProfile.Rows.Fixed Then
            grid_AssociatedProfile.Rows.MoveRange(grid_AssociatedProfile.Row, 1, (grid_AssociatedProfile.Row - 1))
        End If

    End Sub

    Private Sub MoveDown(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)

        grid_AssociatedProfile.FinishEditing()
        ' Row >= Fixed rules out header rows and no selection, and Row < Count - 1 rules out the
        ' last row. With Count = 5, row 4 stays put while row 3 moves to 4.
        If grid_AssociatedProfile.Row >= grid_AssociatedProfile.Rows.Fixed And grid_AssociatedProfile.Row < grid_AssociatedProfile.Rows.Count - 1 Then
            grid_AssociatedProfile.Rows.MoveRange(grid_AssociatedProfile.Row, 1, (grid_AssociatedProfile.Row + 1))
        End If

    End Sub

#End Region

#Region " Sample Detail "

    ''' <summary>
    ''' These Validating handlers never set e.Cancel, so they never hold focus themselves; any
    ''' rejection is left to the validate routines.
    ''' </summary>
    Private Sub text_SampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_SampleDepthFrom.Validating
        validateSampleDepthFrom()
    End Sub

    Private Sub text_SampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_SampleDepthTo.Validating
        validateSampleDepthTo()
    End Sub

    ''' <summary>
    ''' Setting Text in code does not raise LostFocus on the copies, so the copy runs one way per
    ''' event.
    ''' </summary>
    Private Sub text_SampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_SampleDepthFrom.LostFocus
        text_GrainSampleDepthFrom.Text = text_SampleDepthFrom.Text
        text_CottonSampleDepthFrom.Text = text_SampleDepthFrom.Text
    End Sub

    Private Sub text_SampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_SampleDepthTo.LostFocus
        text_GrainSampleDepthTo.Text = text_SampleDepthTo.Text
        text_CottonSampleDepthTo.Text = text_SampleDepthTo.Text
    End Sub

    ''' <summary>
    ''' The grain and cotton boxes only write back to the main box. A grain edit reaches the cotton
    ''' box only after the main box itself later gains and loses focus.
    ''' </summary>
    Private Sub text_GrainSampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_GrainSampleDepthFrom.LostFocus
        text_SampleDepthFrom.Text = text_GrainSampleDepthFrom.Text
    End Sub

    Private Sub text_GrainSampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_GrainSampleDepthTo.LostFocus
        text_SampleDepthTo.Text = text_GrainSampleDepthTo.Text
    End Sub

    Private Sub text_CottonSampleDepthFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_CottonSampleDepthFrom.LostFocus
        text_SampleDepthFrom.Text = text_CottonSampleDepthFrom.Text
    End Sub

    Private Sub text_CottonSampleDepthTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_CottonSampleDepthTo.LostFocus
        text_SampleDepthTo.Text = text_CottonSampleDepthTo.Text
    End Sub

    Private Sub text_GrainSampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainSampleDepthFrom.Validating
        validateGrainSampleDepthFrom()
    End Sub

    Private Sub text_GrainSampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainSampleDepthTo.Validating
        validateGrainSampleDepthTo()
    End Sub

    Private Sub text_GrainBulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainBulkDensity.Validating
        validateGrainBulkDensity()
    End Sub

    Private Sub text_GrainTargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainTargetYield.Validating
        validateGrainTargetYield()
    End Sub

    Private Sub text_GrainTargetProtein_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainTargetProtein.Validating
        validateGrainTargetProtein()
    End Sub

    Private Sub text_CottonSampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonSampleDepthFrom.Validating
        validateCottonSampleDepthFrom()
    End Sub

    Private Sub text_CottonSampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonSampleDepthTo.Validating
        validateCottonSampleDepthTo()
    End Sub

    Private Sub text_CottonBulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonBulkDensity.Validating
        validateCottonBulkDensity()
    End Sub

    Private Sub text_CottonTargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonTargetYield.Validating
        validateCottonTargetYield()
    End Sub

    Private Sub text_CottonNAppliedPreplant_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_cottonNAppliedPreplant.Validating
        validateCottonNAppliedPreplant()
    End Sub

#End Region

#Region " Paddock "

    ''' <summary>
    ''' Each manure-rate box has its own validate routine.
    ''' </summary>
    Private Sub text_PUm1ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm1ManureRate.Validating
        validatePUm1ManureRate()
    End Sub

    Private Sub text_PUm2ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm2ManureRate.Validating
        validatePUm2ManureRate()
    End Sub

    Private Sub text_PUm3ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm3ManureRate.Validating
        validatePUm3ManureRate()
    End Sub

    Private Sub text_PUm4ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm4ManureRate.Validating
        validatePUm4ManureRate()
    End Sub
#End Region

#Region " Sugar "

    ''' <summary>
    ''' SelectedIndexChanged fires for both code and user changes, so the sugar paddock list reloads
    ''' whenever the section changes.
    ''' </summary>
    Private Sub combo_PaddockSection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_PaddockSection.SelectedIndexChanged
        LoadSugarPaddocks()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user pick, so the soil texture default is
    ''' overwritten only by an explicit user choice. SelectedValue must convert to Long for CLng.
    ''' </summary>
    Private Sub combo_PaddockSection_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_PaddockSection.SelectionChangeCommitted

        Dim paddockSectionData As New SoilMate.Data.PaddockSection
        paddockSectionData.loadDetail(Data.EditModes.Edit, CLng(combo_PaddockSection.SelectedValue))
        combo_SoilTexture.SelectedValue = paddockSectionData.SoilTextureID

    End Sub

#End Region

#Region " Lab "

    Private Sub cboLaboratory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLaboratory.SelectedIndexChanged

        ' sender is late-bound here. Products are refreshed only when the selected value is
        ' present and numeric.
        If sender.selectedvalue IsNot Nothing AndAlso IsNumeric(sender.selectedvalue.ToString) Then
            setProducts(grid_Samples)
        End If
    End Sub

    Private Sub txtPurchaseOrderNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseOrderNo.LostFocus
    End Sub

    ''' <summary>
    ''' The database lookup in CheckPO runs on every keystroke.
    ''' </summary>
    Private Sub txtPurchaseOrderNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseOrderNo.TextChanged

        CheckPO()

    End Sub

#End Region

#End Region

#Region " Cut-n-Paste Code from Pre-Existing FORMS "

    Private Sub date_SampleDateTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles date_SampleDateTime.TextChanged

        ' The main sample date is pushed one way into the grain and cotton dates on each text
        ' change.
        date_GrainSampleDate.ValueObject = date_SampleDateTime.ValueObject
        date_CottonSampleDate.ValueObject = date_SampleDateTime.ValueObject

    End Sub
#End Region

    Private Sub btnPrintSIFSOF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSIFSOF.Click
        ' Nothing is printed unless saveDetail reports success, so the printout always reflects a
        ' saved record with an ID.
        If saveDetail() Then

            Dim intID As Nullable(Of Integer) = Nothing
            ' The ID is captured before the form closes and the helper is replaced, because the
            ' reload below needs it.
            intID = New Nullable(Of Integer)(m_labTestPreloggedUtil.LabTestPrelogged.ID)

            SoilMate.LabTest.LabTestPreloggedUtil.PrintSIFSOF(intID, True)

            Me.Close()

            ' A new helper reloads the record in Edit mode from the database, and a new form
            ' instance is shown behind other windows. If the load fails, no form reopens.
            m_labTestPreloggedUtil = New LabTestPreloggedUtil
            If m_labTestPreloggedUtil.LoadLabTestPrelogged(Data.EditModes.Edit, intID, Nothing, True, False) Then
                Dim myLP2 As New frmDetailLabTestPrelogged2(m_labTestPreloggedUtil)
                myLP2.Show()
                myLP2.SendToBack()

            End If

        End If

    End Sub

    Private Sub chkFavorites_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFavorites.CheckedChanged
        ' The evaluation lists are rebuilt for both flag values, so either list reflects the
        ' favourites setting.
        listEvaluations("", True)
        listEvaluations("", False)
    End Sub

    ''' <summary>
    ''' A blank PO leaves the laboratory choosable. Otherwise the first saved record with the same
    ''' PO and a lab set decides the lab and locks the combo. For example, PO 123 matching a record
    ''' with lab 5 selects 5 and disables the combo; changing SelectedValue also raises
    ''' cboLaboratory_SelectedIndexChanged, which refreshes products.
    ''' </summary>
    Private Sub CheckPO()
        If DataUtil.isBlank(txtPurchaseOrderNo.Text) Then
            cboLaboratory.Enabled = True
        Else
            Using dc As New SoilMate_LinqDataContext(g_connectionString)
            Dim myResult = (From i In dc.LabTestPreloggeds _
                         Where i.PurchaseOrderNo = txtPurchaseOrderNo.Text And i.LabID.HasValue).FirstOrDefault
            ' With no matching record the combo is re-enabled, so it unlocks again once the PO no
            ' longer matches.
            If myResult Is Nothing Then
                'no match so lab menu enabled
                cboLaboratory.Enabled = True
            Else
                cboLaboratory.SelectedValue = myResult.LabID.Value
                cboLaboratory.Enabled = False
            End If
            End Using
        End If
    End Sub

End Class
