' Event handlers for an evaluation form that keep derived text boxes in step with entered values,
' move paddocks between two list boxes, and fill in default targets and bulk densities. Estimates,
' yield potentials and target ranges are recomputed from the numbers typed in. Paddock lists come
' from the _smDB data context, filtered by the chosen farm and by the form's own m_paddockID.
' Defaults are read through m_labTestPreloggedUtil and written both into the target boxes and into
' the prelogged lab test records that this helper holds.
Imports SoilMate.Linq
Imports SoilMate.Data
Imports SoilMate.LabTest
Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form



#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' Only a change to the concentration box triggers this recalculation. Both boxes must be
    ''' numeric, so a blank or partly typed value leaves the previous estimate in place; for
    ''' example, 2.5 and 4 give 10.
    ''' </summary>
    Private Sub Text_SConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_SConcentration.TextChanged
        If IsNumeric(Text_SConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_SEstimate.Text = CDbl(Text_SConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the sulphur estimate, applied to the potassium concentration.
    ''' </summary>
    Private Sub Text_KConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_KConcentration.TextChanged
        If (IsNumeric(Text_KConcentration.Text)) And (IsNumeric(text_IrrigationVolume.Text)) Then
            text_KEstimate.Text = CDbl(Text_KConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub


    ''' <summary>
    ''' Text_ADYP receives 1.2 times the entered value, so 50 shows as 60. Non-numeric or empty
    ''' input leaves Text_ADYP unchanged.
    ''' </summary>
    Private Sub text_ABY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_ABY.TextChanged
        Dim ABY As Double = 0
        Dim NFT As Double = 0
        Dim N As Double = 0
        If text_ABY.Text <> "" And IsNumeric(text_ABY.Text) Then
            ABY = text_ABY.Text
            N = ABY * 1.2
            If N <= 100 Then
                NFT = N * 1.4
            Else
                NFT = 140 + (N - 100)
            End If
            Text_ADYP.Text = N
        End If
    End Sub


    ''' <summary>
    ''' The first column of the selected item is taken as the sugar district ID. FirstOrDefault
    ''' returns Nothing when no district row matches, and in that case the yield potential box is
    ''' cleared.
    ''' </summary>
    Private Sub combo_District_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_District.SelectedIndexChanged
        Dim sdID As Integer = 0
        sdID = CInt(combo_District.SelectedItem(0))
        Dim sugarDistrict As Ref_SugarDistrict = (From x In _smDB.Ref_SugarDistricts
                                                  Where x.SugarDistrictID = sdID
                                                 Select x).FirstOrDefault
        If sugarDistrict IsNot Nothing Then
            text_DYP.Text = sugarDistrict.YieldPotential
        Else
            text_DYP.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' A bound combo can return a DataRowView as its SelectedValue, so the production type ID is
    ''' read from its first column. A null first column skips the reload. Any other value is
    ''' converted to the ID directly.
    ''' </summary>
    Private Sub combo_ProductionType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If combo_ProductionType.SelectedValue IsNot Nothing AndAlso combo_ProductionType.SelectedValue.GetType.Name.ToLower = "datarowview" Then
            If combo_ProductionType.SelectedValue.item(0) IsNot DBNull.Value Then
                ' Reloads the previous crop factor combo from the factor table, passing the
                ' prelogged record's current factor ID and the selected production type as the
                ' value for Cotton_ProductionTypeID.
                LoadComboPlus(Me.combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", Me.m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", CLng(Me.combo_ProductionType.SelectedValue.item(0)), "Cotton_PreviousCrop_FactorID", "Description")
            End If
        Else

            LoadComboPlus(Me.combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", Me.m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", CLng(Me.combo_ProductionType.SelectedValue), "Cotton_PreviousCrop_FactorID", "Description")
        End If
    End Sub
    ''' <summary>
    ''' Moves the highlighted paddock from the available list to the selected list by copying its
    ''' value and text into a new ValueAndText. When nothing is highlighted, the user gets a prompt
    ''' instead.
    ''' </summary>
    Private Sub button_SelectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectPaddock.Click
        If lbxPaddocks.SelectedItems.Count > 0 Then
            Dim index As Integer? = New Integer?(lbxPaddocks.SelectedIndex)
            Dim vat As New ValueAndText(lbxPaddocks.Items(index.Value).value, lbxPaddocks.Items(index.Value).text)
            lbxSelectedPaddocks.Items.Add(vat)
            lbxPaddocks.Items.RemoveAt(index.Value)
            ' The select button stays enabled only while paddocks remain to choose. The deselect
            ' button is always enabled here, because the selected list now holds at least one
            ' item.
            If lbxPaddocks.Items.Count > 0 Then
                button_SelectPaddock.Enabled = True
            Else
                button_SelectPaddock.Enabled = False
            End If
            button_DeselectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Paddock")
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the select handler: returns the highlighted paddock to the available list and
    ''' disables deselect once the selected list is empty.
    ''' </summary>
    Private Sub button_DeselectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_DeselectPaddock.Click
        If lbxSelectedPaddocks.SelectedItems.Count > 0 Then
            Dim index As Integer? = New Integer?(lbxSelectedPaddocks.SelectedIndex)
            Dim vat As New ValueAndText(lbxSelectedPaddocks.Items(index.Value).value, lbxSelectedPaddocks.Items(index.Value).text)
            lbxPaddocks.Items.Add(vat)
            lbxSelectedPaddocks.Items.RemoveAt(index.Value)
            If lbxSelectedPaddocks.Items.Count > 0 Then
                button_DeselectPaddock.Enabled = True
            Else
                button_DeselectPaddock.Enabled = False
            End If
            button_SelectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Paddock")
        End If
    End Sub


    Private Sub cboFarm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFarm.SelectedIndexChanged
        ResetListPaddocks()
    End Sub

    ''' <summary>
    ''' Rebuilds the available list for the current farm. The selected list is not cleared, so
    ''' paddocks chosen from several farms can build up there.
    ''' </summary>
    Private Sub ResetListPaddocks()
        Me.lbxPaddocks.Items.Clear()

        Dim farmID As Integer = 0
        ' The first column of the farm combo's selected item is used as the farm ID.
        farmID = CInt(Me.cboFarm.SelectedItem(0))

        ' The IDs already in the selected list are gathered so the query below can exclude them.
        ' The form's own paddock is excluded as well, so no paddock appears in both lists.
        Dim selectedPaddocks As New List(Of Integer)
        For Each paddock As Object In lbxSelectedPaddocks.Items
            selectedPaddocks.Add(paddock.value)
        Next

        'Below code gets a list of fields from the selected farm
        'minus the fields that have already been selected from that farm in the list box.

        Dim paddocksInFarm = (From x In _smDB.Paddocks Where x.FarmID = farmID And x.PaddockID <> m_paddockID And Not selectedPaddocks.Contains(x.PaddockID) Select New With {x.PaddockID, .PaddockName = x.PaddockName + "(" + x.Farm.FarmName + ")"}).Distinct.ToList


        If paddocksInFarm.Count > 0 Then
            For Each paddock In paddocksInFarm
                Dim vat As New ValueAndText(paddock.PaddockID, paddock.PaddockName)
                lbxPaddocks.Items.Add(vat)
            Next
        End If
        ' Select is enabled only when at least one paddock is available.
        If lbxPaddocks.Items.Count > 0 Then
            button_SelectPaddock.Enabled = True
        Else
            button_SelectPaddock.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turning the option on enables the harvest index, uptake efficiency and growth stage inputs,
    ''' then calls getHarvestIndex with the current harvest index text. Turning it off only disables
    ''' those inputs.
    ''' </summary>
    Private Sub chk_InCropN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_InCropN.CheckedChanged
        If CBool(sender.checked) = True Then
            text_HarvestIndex.Enabled = True
            text_UptakeEfficiency.Enabled = True
            combo_growthStage.Enabled = True
            getHarvestIndex(text_HarvestIndex.Text)

        Else
            text_HarvestIndex.Enabled = False
            text_UptakeEfficiency.Enabled = False
            combo_growthStage.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The variance box is editable only while this option is checked. Unchecking it does not clear
    ''' its text.
    ''' </summary>
    Private Sub chkVariance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVariance.CheckedChanged
        If CBool(sender.checked) = True Then
            text_YieldVariance.Enabled = True
        Else
            text_YieldVariance.Enabled = False
        End If
    End Sub
    '--Variance added 20121102-------------------------------------
    Private Sub text_YieldVariance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_YieldVariance.TextChanged
        resetTargetVariance()
    End Sub

    Private Sub text_GrainTargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetYield.TextChanged
        resetTargetVariance()
    End Sub

    ''' <summary>
    ''' The percentage is divided by 100 and rounded to two places. For example, 10 becomes 0.1, so
    ''' a target of 4 gives a range of 3.6 to 4.4, while 12.5 rounds to 0.12.
    ''' </summary>
    Private Sub resetTargetVariance()
        If IsNumeric(text_YieldVariance.Text) Then
            Dim variance As Double = 0

            variance = Math.Round((CDbl(text_YieldVariance.Text) / 100), 2)

            If IsNumeric(text_GrainTargetYield.Text) Then
                text_GrainTargetYieldLow.Text = CDbl(text_GrainTargetYield.Text) - (CDbl(text_GrainTargetYield.Text) * variance)
                text_GrainTargetYieldHigh.Text = CDbl(text_GrainTargetYield.Text) + (CDbl(text_GrainTargetYield.Text) * variance)
            End If
        Else
            ' Non-empty text that is not a number triggers a warning, and the box is then cleared.
            ' Clearing raises TextChanged again, and the empty text skips the message on that
            ' pass.
            If text_YieldVariance.Text <> "" Then
                MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Yield Variance")

            End If
            text_YieldVariance.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Same calculation as resetTargetVariance, using the cotton variance and cotton target yield
    ''' boxes.
    ''' </summary>
    Private Sub resetTargetVarianceCotton()
        If IsNumeric(text_VarianceCotton.Text) Then
            Dim variance As Double = 0

            variance = Math.Round((CDbl(text_VarianceCotton.Text) / 100), 2)

            If IsNumeric(text_CottonTargetYield.Text) Then
                text_CottonTargetYieldLow.Text = CDbl(text_CottonTargetYield.Text) - (CDbl(text_CottonTargetYield.Text) * variance)
                text_CottonTargetYieldHigh.Text = CDbl(text_CottonTargetYield.Text) + (CDbl(text_CottonTargetYield.Text) * variance)
            End If
        Else
            If text_VarianceCotton.Text <> "" Then
                MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Yield Variance")

            End If
            text_VarianceCotton.Text = ""
        End If
    End Sub

    Private Sub text_GrainTargetProtein_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetProtein.TextChanged
        ' An empty value is allowed through so that clearing the target also clears the low and
        ' high protein boxes.
        If IsNumeric(sender.text) Or sender.text = "" Then
            text_GrainTargetProteinLow.Text = sender.text
            text_GrainTargetProteinHigh.Text = sender.text
        End If
    End Sub
    '--Variance done-------------------------------------

#Region " Code for loading default data into bulk density of soil samples "


    Private Sub button_GrainDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainDefaults.Click
        Me.populateDefaults(Models.Grain)
    End Sub


    ''' <summary>
    ''' Asks for confirmation with a message chosen by the evaluation model; any other model shows
    ''' an empty message. Cancel stops the method before anything is changed.
    ''' </summary>
    Private Sub populateDefaults(ByVal Model As Models)
        Dim sMsg As String = ""
        Select Case m_evalModelID
            Case Is = Recommendation.EvalModels.SoilMate_NPlanNGrain '- potato change
                sMsg = "WARNING!" + vbCrLf + "Proceeding will overwrite data entered for bulk densities, yields, proteins." + vbCrLf + "OK to proceed?"
            Case Is = Recommendation.EvalModels.SoilMate_NPlanNCotton '- potato change
                sMsg = "WARNING!" + vbCrLf + "Proceeding will overwrite data entered for bulk densities and yields." + vbCrLf + "OK to proceed?"
        End Select
        If MsgBox(sMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "Defaults") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Dim tyLow As Decimal = 0, tyHigh As Decimal = 0, tpLow As Decimal = 0, tpHigh As Decimal = 0


        Dim targetYieldProteinGrain As Decimal
        Dim targetYieldGrain As Decimal

        Dim myEval As New Data.Evaluation()

        ' The evaluation is reloaded from the store by m_evaluationID and passed to the default
        ' lookup, which returns True when defaults are found.
        myEval.loadDetail(EditModes.Edit, m_evaluationID)

        If m_labTestPreloggedUtil.getDefaultTargetYieldProtein(Me.m_location, myEval, targetYieldProteinGrain, targetYieldGrain) Then

            Select Case Model
                Case Is = Models.Grain
                    ' Setting these boxes raises their TextChanged handlers. Those handlers
                    ' recompute the low and high boxes, and the lines below then overwrite those
                    ' values.
                    Me.text_GrainTargetProtein.Text = targetYieldProteinGrain
                    Me.text_GrainTargetYield.Text = targetYieldGrain
                    Me.text_GrainTargetProteinLow.Text = targetYieldProteinGrain
                    Me.text_GrainTargetProteinHigh.Text = targetYieldProteinGrain
                    If Me.chkVariance.Checked Then
                        If (text_YieldVariance.Text <> "") Then
                            If IsNumeric(text_YieldVariance.Text) Then
                                ' Here the percentage is used without rounding. With a yield of 4,
                                ' a variance of 12.5 gives 3.5 and 4.5, not the 3.52 and 4.48
                                ' produced by resetTargetVariance.
                                Me.text_GrainTargetYieldLow.Text = CDbl(targetYieldGrain) - (CDbl(targetYieldGrain) * CDbl(text_YieldVariance.Text) / 100)
                                Me.text_GrainTargetYieldHigh.Text = CDbl(targetYieldGrain) + (CDbl(targetYieldGrain) * CDbl(text_YieldVariance.Text) / 100)

                            End If
                        Else
                            ' A checked option with an empty variance collapses the range to the
                            ' target itself.
                            Me.text_GrainTargetYieldLow.Text = targetYieldGrain
                            Me.text_GrainTargetYieldHigh.Text = targetYieldGrain
                        End If
                    Else
                        Me.text_GrainTargetYieldLow.Text = targetYieldGrain
                        Me.text_GrainTargetYieldHigh.Text = targetYieldGrain
                    End If
                Case Is = Models.Cotton
                    ' The cotton target takes the same yield value that the lookup returned for
                    ' grain.
                    Me.text_CottonTargetYield.Text = targetYieldGrain
            End Select
        End If

        Dim Bd0To30 As Decimal, Bd30To60 As Decimal, Bd60To90 As Decimal, Bd90To120 As Decimal
        ' Bulk density defaults are applied whether or not the target lookup succeeded. The four
        ' depth values are passed to the lookup and then used as the results.
        If Me.m_labTestPreloggedUtil.getDefaultBulkDensity(Me.m_location.ID, Bd0To30, Bd30To60, Bd60To90, Bd90To120) Then
            ' The 0–30 value goes on the parent prelogged record.
            Me.m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity = Bd0To30

            Dim i As Integer = 0
            ' Child records are matched to depths by their order in the collection: the first gets
            ' 30–60, the second 60–90 and the third 90–120. Any further children keep their
            ' existing bulk density.
            For Each labTestPreloggedChild As SoilMate.LabTest.LabTestPreloggedChild In Me.m_labTestPreloggedUtil.LabTestPreloggedChildCollection
                Select Case i
                    Case Is = 0
                        labTestPreloggedChild.LabTestPrelogged.BulkDensity = Bd30To60
                    Case Is = 1
                        labTestPreloggedChild.LabTestPrelogged.BulkDensity = Bd60To90
                    Case Is = 2
                        labTestPreloggedChild.LabTestPrelogged.BulkDensity = Bd90To120
                End Select
                i += 1
            Next

        End If

    End Sub

    Private Sub button_CottonDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonDefaults.Click
        Me.populateDefaults(Models.Cotton)
    End Sub
#End Region

End Class
