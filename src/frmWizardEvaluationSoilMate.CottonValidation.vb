' Partial part of the evaluation wizard form that checks the cotton, grain and manure inputs and
' keeps the yield variance fields in step with the target yields. Each validator inspects one
' control or grid. On failure it sets a message on error_Detail for that control (often selecting
' its text) and returns False, and on success it clears that message and returns True. A variance
' percentage entered by the user is spread around the target yield into low and high yields, while
' setVarianceSetting works backwards from existing low, target and high yields to a percentage.
' Combo change handlers reload the dependent previous crop factor list and the region example
' label.
Imports SoilMate.Data
Imports SoilMate.Model
Imports SoilMate.Business
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports SoilMate.UIToolbox
Imports SoilMate.Report
Imports System.ComponentModel
Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form
#Region "Functions"

    '---validation
    Private Function ValidateAssociatedProfile(ByVal grid_AssociatedProfile As C1FlexGrid) As Boolean
        ' Walks only the data rows, from the first non-fixed row to the last, so an empty grid
        ' passes straight through and clears the error.
        For i As Integer = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
            Dim row As Row = grid_AssociatedProfile.Rows(i)
            Dim labtestPrelogged As LabTest.LabTestPreloggedChild = row.UserData
            ' Checks run in a fixed order (from depth, to depth, from-versus-to, bulk density),
            ' and the first failing row and check stops the loop with that one message.
            If row.Item("SampleDepthFrom") <= 0 Then
                error_Detail.SetError(grid_AssociatedProfile, "Depth From for Associated Sample must be greater than zero")
                Return False
            End If
            If row.Item("SampleDepthTo") <= 0 Then
                error_Detail.SetError(grid_AssociatedProfile, "Depth To for Associated Sample must be greater than zero")
                Return False
            End If
            If row.Item("SampleDepthFrom") > row.Item("SampleDepthTo") Then
                error_Detail.SetError(grid_AssociatedProfile, "Depth From for Associated Sample must not be greater than Depth To")
                Return False
            End If
            If row.Item("BulkDensity") <= 0 Then
                error_Detail.SetError(grid_AssociatedProfile, "Bulk Density for Associated Sample must be greater than zero")
                Return False
            End If
        Next
        ' Reached only when every row passed, so any earlier message on the grid is removed here.
        error_Detail.SetError(grid_AssociatedProfile, "")
        Return True
    End Function
    Private Function validateCottonBulkDensity() As Boolean
        ' Only one row is checked, the one at the index given by grid_grainSurface's fixed-row
        ' count, and only its BulkDensity cell.
        Dim row As Row = grid_CottonSurfaceProfile.Rows(grid_grainSurface.Rows.Fixed)
        If Not m_dataUtil.validateDecimal(row.Item("BulkDensity"), False, True, False) Then
            error_Detail.SetError(grid_CottonSurfaceProfile, "A valid Bulk Density must be entered")
            Return False
        End If
        error_Detail.SetError(grid_CottonSurfaceProfile, "")
        Return True
    End Function
    Private Function validateCottonTargetYield() As Boolean
        ' The cotton target yield must pass validateDecimal, and on failure the text is selected
        ' so the user can retype it directly.
        If Not m_dataUtil.validateDecimal(text_CottonTargetYield.Text, False, True, True) Then
            text_CottonTargetYield.SelectAll()
            error_Detail.SetError(text_CottonTargetYield, "A valid Target Yield must be entered")
            Return False
        End If
        error_Detail.SetError(text_CottonTargetYield, "")
        Return True
    End Function
    Private Function validateCottonNAppliedPreplant() As Boolean
        ' OrElse ensures CLng runs only after validateLong has accepted the text, so a non-numeric
        ' entry fails cleanly instead of throwing, and values above 100 are rejected.
        If (Not m_dataUtil.validateLong(text_cottonNAppliedPreplant.Text, False, True)) OrElse CLng(text_cottonNAppliedPreplant.Text) > 100 Then
            text_cottonNAppliedPreplant.SelectAll()
            error_Detail.SetError(text_cottonNAppliedPreplant, "A valid N applied Preplant must be entered (0-100)")
            ' On failure the postplant share is forced to "0" rather than left showing a stale
            ' complement.
            text_cottonNAppliedPostplant.Text = "0"
            Return False
        End If
        ' Postplant is kept as the complement of preplant: entering 30 gives 70, and entering 100
        ' gives 0.
        text_cottonNAppliedPostplant.Text = 100 - DataUtil.convInteger(text_cottonNAppliedPreplant.Text, 0)
        error_Detail.SetError(text_cottonNAppliedPreplant, "")
        Return True
    End Function
    Private Function validateCottonCompactionFactor() As Boolean
        ' A compaction factor must be chosen; validateCombo is called with the same False flag
        ' used by every combo check here.
        If Not DataUtil.validateCombo(combo_CottonCompactionFactor, False) Then
            error_Detail.SetError(combo_CottonCompactionFactor, "A cotton compaction factor must be selected")
            Return False
        End If
        error_Detail.SetError(combo_CottonCompactionFactor, "")
        Return True
    End Function
    Private Function validateCottonCropType() As Boolean
        If Not DataUtil.validateCombo(combo_CottonCropType, False) Then
            error_Detail.SetError(combo_CottonCropType, "A cotton crop type must be selected")
            Return False
        End If
        error_Detail.SetError(combo_CottonCropType, "")
        Return True
    End Function
    Private Function validatePUm1ManureRate() As Boolean
        ' The four manure rate validators share one rule and message and differ only in the
        ' textbox they check, each reporting its own error against its own field.
        If Not m_dataUtil.validateDecimal(text_PUm1ManureRate.Text, True, True, True) Then
            text_PUm1ManureRate.SelectAll()
            error_Detail.SetError(text_PUm1ManureRate, "A valid Manure Rate To must be entered")
            Return False
        Else
            error_Detail.SetError(text_PUm1ManureRate, "")
            Return True
        End If
    End Function
    Private Function validatePUm2ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm2ManureRate.Text, True, True, True) Then
            text_PUm2ManureRate.SelectAll()
            error_Detail.SetError(text_PUm2ManureRate, "A valid Manure Rate To must be entered")
            Return False
        Else
            error_Detail.SetError(text_PUm2ManureRate, "")
            Return True
        End If
    End Function
    Private Function validatePUm3ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm3ManureRate.Text, True, True, True) Then
            text_PUm3ManureRate.SelectAll()
            error_Detail.SetError(text_PUm3ManureRate, "A valid Manure Rate To must be entered")
            Return False
        Else
            error_Detail.SetError(text_PUm3ManureRate, "")
            Return True
        End If
    End Function
    Private Function validatePUm4ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm4ManureRate.Text, True, True, True) Then
            text_PUm4ManureRate.SelectAll()
            error_Detail.SetError(text_PUm4ManureRate, "A valid Manure Rate To must be entered")
            Return False
        Else
            error_Detail.SetError(text_PUm4ManureRate, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' The production type, soil type factor, region climate, soil structure factor and previous
    ''' crop factor checks all follow this pattern: no selection gives a message on that combo, and
    ''' a selection clears it.
    ''' </summary>
    Private Function validateCottonProductionType() As Boolean
        If Not DataUtil.validateCombo(combo_ProductionType, False) Then
            error_Detail.SetError(combo_ProductionType, "A cotton production type must be selected.")
            Return False
        End If
        error_Detail.SetError(combo_ProductionType, "")
        Return True
    End Function
    Private Function validateCottonSoilTypeFactor() As Boolean
        If Not DataUtil.validateCombo(combo_SoilTypeFactor, False) Then
            error_Detail.SetError(combo_SoilTypeFactor, "A cotton soil type factor must be selected.")
            Return False
        End If
        error_Detail.SetError(combo_SoilTypeFactor, "")
        Return True
    End Function


    Private Function validateCottonRegionClimate() As Boolean
        If Not DataUtil.validateCombo(combo_RegionClimate, False) Then
            error_Detail.SetError(combo_RegionClimate, "A cotton region climate must be selected.")
            Return False
        End If
        error_Detail.SetError(combo_RegionClimate, "")
        Return True
    End Function


    Private Function validateCottonSoilStructureFactor() As Boolean
        If Not DataUtil.validateCombo(combo_SoilStructureFactor, False) Then
            error_Detail.SetError(combo_SoilStructureFactor, "A cotton soil structure factor must be selected.")
            Return False
        End If
        error_Detail.SetError(combo_SoilStructureFactor, "")
        Return True
    End Function

    Private Function validateCottonPreviousCropFactor() As Boolean
        If Not DataUtil.validateCombo(combo_PreviousCropFactor, False) Then
            error_Detail.SetError(combo_PreviousCropFactor, "A cotton previous crop factor must be selected.")
            Return False
        End If
        error_Detail.SetError(combo_PreviousCropFactor, "")
        Return True
    End Function
    Private Function validateBuildUpPeriodP() As Boolean
        ' The P and K build-up periods use the same validateDecimal flags as the cotton bulk
        ' density check.
        If Not m_dataUtil.validateDecimal(text_BuildUpPeriod_P.Text, False, True, False) Then
            text_BuildUpPeriod_P.SelectAll()
            error_Detail.SetError(text_BuildUpPeriod_P, "A valid P build up period is required.")
            Return False
        End If
        error_Detail.SetError(text_BuildUpPeriod_P, "")
        Return True
    End Function
    Private Function validateBuildUpPeriodK() As Boolean
        If Not m_dataUtil.validateDecimal(text_BuildUpPeriod_K.Text, False, True, False) Then
            text_BuildUpPeriod_K.SelectAll()
            error_Detail.SetError(text_BuildUpPeriod_K, "A valid K build up period is required.")
            Return False
        End If
        error_Detail.SetError(text_BuildUpPeriod_K, "")
        Return True
    End Function
#End Region

    'Variance
    Private Sub chkVariance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVariance.CheckedChanged

        ' The variance percentage box is editable only while its checkbox is ticked.
        If sender.checked() Then
            text_YieldVariance.Enabled = True
        Else
            text_YieldVariance.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Derives a variance percentage from the low, target and high yields of the given model
    ''' ("grain" or "cotton") and, when they are roughly symmetric, writes it into that model's
    ''' variance box and ticks its checkbox.
    ''' </summary>
    Private Sub setVarianceSetting(ByVal myModel As String)
        ' Any exception inside is swallowed, which leaves the variance controls as they were.
        Try
            Dim target As Double = 0
            Dim targetlower As Double = 0
            Dim targethigher As Double = 0
            Dim var As Double = 0
            Dim myControl As TextBox = Nothing
            Dim myControlCheck As CheckBox = Nothing
            ' Non-numeric yield texts stay at 0, and a model name other than these two leaves both
            ' controls as Nothing.
            Select Case myModel
                Case "grain"
                    If IsNumeric(text_GrainTargetYieldLow.Text) Then
                        targetlower = text_GrainTargetYieldLow.Text
                    End If
                    If IsNumeric(text_GrainTargetYield.Text) Then
                        target = text_GrainTargetYield.Text
                    End If
                    If IsNumeric(text_GrainTargetYieldHigh.Text) Then
                        targethigher = text_GrainTargetYieldHigh.Text
                    End If
                    myControl = text_YieldVariance
                    myControlCheck = chkVariance

                Case "cotton"
                    If IsNumeric(text_CottonTargetYieldLow.Text) Then
                        targetlower = text_CottonTargetYieldLow.Text
                    End If
                    If IsNumeric(text_CottonTargetYield.Text) Then
                        target = text_CottonTargetYield.Text
                    End If
                    If IsNumeric(text_CottonTargetYieldHigh.Text) Then
                        targethigher = text_CottonTargetYieldHigh.Text
                    End If
                    myControl = text_VarianceCotton
                    myControlCheck = chkVarianceCotton

            End Select

            Dim varLow As Double = 0
            Dim varHigh As Double = 0
            ' Both ratios are rounded to two places. For example, low 90, target 100 and high 110
            ' give varLow 0.9 and varHigh 0.91.
            varLow = Math.Round(targetlower / target, 2)
            varHigh = Math.Round(target / targethigher, 2)


            ' With the ratios 0.9 and 0.91 the difference is 0.01, so the box becomes Round((1 -
            ' 0.9) * 100, 2) = 10. A zero target makes the ratios non-finite, the test fails, and
            ' nothing is written.
            If Math.Abs(varLow - varHigh) <= 1 Then
                myControl.Text = Math.Round((1 - varLow) * 100, 2)
                myControl.Enabled = True
                myControlCheck.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub resetTargetVariance()


        ' Grain low and high yields are recalculated only while the grain variance checkbox is
        ' ticked.
        If chkVariance.Checked = False Then

            Exit Sub
        End If

        Dim var As Double = 0
        If IsNumeric(text_YieldVariance.Text) Then
            ' The percentage is turned into a fraction rounded to two places, so 12.34 becomes
            ' 0.12. With a target of 100 and 10% the low yield becomes 90 and the high yield 110,
            ' through VB's implicit conversion of the text operands.
            var = Math.Round(text_YieldVariance.Text / 100, 2)


            If IsNumeric(text_GrainTargetYield.Text) Then
                text_GrainTargetYieldLow.Text = text_GrainTargetYield.Text - text_GrainTargetYield.Text * var
                text_GrainTargetYieldHigh.Text = text_GrainTargetYield.Text + text_GrainTargetYield.Text * var
            End If

            ' The grain yields are mirrored into the txtTargetYield boxes, and any failure while
            ' copying is ignored.
            Try
                txtTargetYieldLow.Text = text_GrainTargetYieldLow.Text
                txtTargetYield.Text = text_GrainTargetYield.Text
                txtTargetYieldHigh.Text = text_GrainTargetYieldHigh.Text
            Catch ex As Exception

            End Try

        Else
            ' Non-numeric text shows a warning and then clears the box, while an already empty box
            ' is cleared silently.
            If text_YieldVariance.Text <> "" Then
                MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.Exclamation, "Yield Variance")
            End If

            text_YieldVariance.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' General version of the spread calculation that works on any set of low, target, high and
    ''' percentage boxes supplied by the caller, with no checkbox test.
    ''' </summary>
    Private Sub resetTargetVariance(ByVal pLowYield As TextBox, ByVal pYield As TextBox, ByVal pHighYield As TextBox, ByVal pVarPct As TextBox)

        If IsNumeric(pVarPct.Text) Then
            Dim var As Double = 0
            var = Math.Round(pVarPct.Text / 100, 2)


            If IsNumeric(pYield.Text) Then
                ' Same arithmetic as the grain version: the target plus or minus the target times
                ' the rounded fraction.
                pLowYield.Text = pYield.Text - pYield.Text * var
                pHighYield.Text = pYield.Text + pYield.Text * var

            Else
                ' A numeric variance with a non-numeric target leaves the low and high boxes
                ' unchanged and selects the target text.
                MsgBox("Please enter a valid target yield.", MsgBoxStyle.Exclamation, "Yield Variance")
                pYield.SelectAll()

            End If


        Else
            ' Invalid variance text is reported only when something was typed, and the box is then
            ' emptied.
            If pVarPct.Text <> "" Then
                MsgBox("Please enter a valid yield variance.", MsgBoxStyle.Exclamation, "Yield Variance")
            End If

            pVarPct.Text = ""
        End If

    End Sub

    Private Sub text_YieldVariance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_YieldVariance.TextChanged

        resetTargetVariance()

    End Sub

    Private Sub text_GrainTargetProtein_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_GrainTargetProtein.TextChanged
        ' Low and high protein follow the target protein only when it is numeric or empty. The
        ' nitrogen efficiency defaults are refreshed on every change, whatever the text is.
        If IsNumeric(sender.text()) Or sender.text() = "" Then
            text_GrainTargetProteinLow.Text = sender.text()
            text_GrainTargetProteinHigh.Text = sender.text()
        End If
        displayNitrogenEfficienciesDefault(chk_InCropN.Checked)
    End Sub

    ''' <summary>
    ''' To validate the growth stage, harvest index, uptake efficiency, yield variance 
    ''' </summary>
    Private Function validateOthers() As Boolean
        ' Checks run in a fixed order (yield variance, growth stage, harvest index, uptake
        ' efficiency, sowing date), and the first failure returns with only that control's message
        ' set.
        If chkVariance.Checked Then
            If (Not m_dataUtil.validateDecimal(text_YieldVariance.Text, True, False, True)) Or text_YieldVariance.Text = "" Then
                text_YieldVariance.SelectAll()
                error_Detail.SetError(text_YieldVariance, "A valid Yield Variance Percentage must be entered.")
                Return False
            End If
        End If
        ' Growth stage, harvest index and uptake efficiency are required only when in-crop N is
        ' ticked. The growth stage is checked only when the combo has items to choose from.
        If chk_InCropN.Checked Then

            If combo_GrowthStage.Items.Count > 0 Then
                If combo_GrowthStage.SelectedItem Is Nothing Then
                    error_Detail.SetError(combo_GrowthStage, "A valid Growth Stage must be selected.")
                    Return False
                End If
            End If

            If (Not m_dataUtil.validateDecimal(text_HarvestIndex.Text, True, False, True)) Or text_HarvestIndex.Text = "" Then
                text_HarvestIndex.SelectAll()
                error_Detail.SetError(text_HarvestIndex, "A valid Harvest Index must be entered.")

                Return False
            End If
            If (Not m_dataUtil.validateDecimal(text_UptakeEfficiency.Text, True, False, True)) Or text_UptakeEfficiency.Text = "" Then
                text_UptakeEfficiency.SelectAll()
                error_Detail.SetError(text_UptakeEfficiency, "A valid Update Efficiency must be entered.")
                Return False
            End If
        End If

        ' The sowing date is checked only while its picker is shown. It must be set and must not
        ' fall after the sample date of the prelogged lab test.
        If date_SowingCotPlant.Visible Then
            If date_SowingCotPlant.ValueObject Is Nothing Then
                error_Detail.SetError(date_SowingCotPlant, "Sowing date is required.")
                Return False
            End If
            If date_SowingCotPlant.Value > m_labTestPreloggedUtil.LabTestPrelogged.SampleDate Then
                error_Detail.SetError(date_SowingCotPlant, "Sowing date is after the sampling date (" & Format(m_labTestPreloggedUtil.LabTestPrelogged.SampleDate, "dd-MMM-yyyy") & ")")
                Return False
            End If
        End If

        ' All five messages are cleared together, only after every applicable check has passed.
        error_Detail.SetError(text_YieldVariance, "")
        error_Detail.SetError(text_HarvestIndex, "")
        error_Detail.SetError(text_UptakeEfficiency, "")
        error_Detail.SetError(combo_GrowthStage, "")
        error_Detail.SetError(date_SowingCotPlant, "")

        Return True
    End Function
    Private Sub combo_ProductionType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_ProductionType.SelectedIndexChanged
        ' While the combo is bound, SelectedValue can be a DataRowView. In that case the
        ' production type id is taken from its first column, and a DBNull in that column leaves
        ' the list as it is.
        If combo_ProductionType.SelectedValue IsNot Nothing AndAlso combo_ProductionType.SelectedValue.GetType.Name.ToLower = "datarowview" Then
            If combo_ProductionType.SelectedValue.item(0) IsNot DBNull.Value Then
                ' Reloads the previous crop factor list filtered on Cotton_ProductionTypeID,
                ' passing the lab test's stored Cotton_PreviousCrop_FactorID.
                LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", CLng(combo_ProductionType.SelectedValue.item(0)), "Cotton_PreviousCrop_FactorID", "Description")
            End If
        Else
            If combo_ProductionType.SelectedValue IsNot DBNull.Value Then
                LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", CLng(combo_ProductionType.SelectedValue), "Cotton_PreviousCrop_FactorID", "Description")
            Else
                ' A DBNull selection reloads the list with a filter value of 0 instead of skipping
                ' the reload.
                LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", 0L, "Cotton_PreviousCrop_FactorID", "Description")

            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows example locations for the selected region climate id in lblRegions.
    ''' </summary>
    Private Sub showRegionClimateExamples()
        ' The label is not updated while SelectedValue is empty or still a DataRowView.
        If combo_RegionClimate.SelectedValue Is Nothing OrElse combo_RegionClimate.SelectedValue.GetType.Name.ToLower = "datarowview" Then
            Exit Sub
        End If

        If combo_RegionClimate.SelectedValue IsNot DBNull.Value Then
            ' SelectedValue is converted implicitly to a nullable integer, which depends on late
            ' binding.
            Dim regionID As Nullable(Of Integer) = combo_RegionClimate.SelectedValue
            Dim txt = ""
            If regionID IsNot Nothing Then
                ' Ids 1 to 7 each map to a fixed list of place names, and any other id leaves the
                ' text empty so the label is cleared.
                Select Case regionID
                    Case 1
                        txt = "Breeza"
                    Case 2
                        txt = "Boggabri, Lockyer, Pittsworth"

                    Case 3
                        txt = "Hillston, Macquarie"

                    Case 4
                        txt = "Dalby, Kingaroy, Namoi, Theodore"

                    Case 5
                        txt = "Colly,Gwydir, MacIntyre, Mungindi"

                    Case 6
                        txt = "Dirran, Walgett, St George"

                    Case 7
                        txt = "Bourke, Emerald"

                End Select

                lblRegions.Text = txt
            End If
        Else

            lblRegions.Text = ""
        End If
    End Sub
    Private Sub combo_RegionClimate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_RegionClimate.SelectedIndexChanged
        showRegionClimateExamples()
    End Sub

    ''' <summary>
    ''' The cotton variance box is editable only while its checkbox is ticked.
    ''' </summary>
    Private Sub chkVarianceCotton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVarianceCotton.CheckedChanged

        If sender.checked() Then
            text_VarianceCotton.Enabled = True
        Else
            text_VarianceCotton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Unlike the grain version, this one does not test chkVarianceCotton, so cotton low and high
    ''' yields are recalculated whenever the variance or the target yield text changes.
    ''' </summary>
    Private Sub resetTargetVarianceCotton()
        Dim var As Double = 0
        If IsNumeric(text_VarianceCotton.Text) Then
            var = Math.Round(text_VarianceCotton.Text / 100, 2)


            If IsNumeric(text_CottonTargetYield.Text) Then
                text_CottonTargetYieldLow.Text = text_CottonTargetYield.Text - text_CottonTargetYield.Text * var
                text_CottonTargetYieldHigh.Text = text_CottonTargetYield.Text + text_CottonTargetYield.Text * var

            End If


        Else
            ' Non-numeric variance text shows a warning and then empties the box.
            If text_VarianceCotton.Text <> "" Then
                MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.Exclamation, "Yield Variance")
            End If

            text_VarianceCotton.Text = ""
        End If
    End Sub
    Private Sub text_VarianceCotton_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_VarianceCotton.TextChanged

        resetTargetVarianceCotton()

    End Sub

    ''' <summary>
    ''' Editing the target yield respreads the low and high yields using the current variance
    ''' percentage.
    ''' </summary>
    Private Sub text_CottonTargetYield_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_CottonTargetYield.TextChanged
        resetTargetVarianceCotton()
    End Sub

    Private Sub chkRunModel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRunModel.Click
        ' The model flag is stored before the detail view is rebuilt.
        m_runGrainCotNModel = chkRunModel.Checked
        displayDetailEvaluation()
    End Sub

    Private Sub combo_GrowthStage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_GrowthStage.SelectedIndexChanged
        ' The NTE for the chosen growth stage is kept as text before the defaults are refreshed,
        ' and the refresh is called with True whatever the state of the in-crop N checkbox.
        m_tmpNTE = GrainN.returnNTEFromGrowthStage(combo_GrowthStage).ToString()
        displayNitrogenEfficienciesDefault(True)

    End Sub
End Class
