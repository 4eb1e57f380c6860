' Builds the detail view of a nitrogen recommendation, validates its inputs and saves them.
' displayDetailLocation fills the soil combo for the current location, and
' displayEvalModelProperties fills grdModel. The grid's one editable above-ground row index is
' stored in m_AboveGroundRow. saveDetail runs every validator first and stops if any fails; only
' then does it copy the form controls into m_localRecommendationSoilMate and the
' associated-profile row items, and then it calls recalcWAPKS. validateOthers and saveDetail both
' read grdModel at m_AboveGroundRow, so displayEvalModelProperties must have run before either is
' used.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports WebAg
Imports System.Math
Imports C1.Win.C1Spell
Imports SoilMate.Data
Imports SoilMate.Recommendation

Partial Public Class frmEvalModelSMNPlanNGrain
    Inherits System.Windows.Forms.Form

    Private Sub displayDetailLocation()
        ' Display the location detail
        If m_location Is Nothing Then
            text_Location.Text = ""
            displayDetailLocationReset()
            Exit Sub
        End If
        text_Location.Text = m_location.LocationName

        ' Loads only LocationSoil rows whose LocationID matches the current location, sorted
        ' ascending, with LocationSoilID as the value and SoilName as the text. It preselects
        ' m_locationSoilID, or null when that has no value. The combo is enabled only when loading
        ' succeeds.
        If m_dataUtil.populateCombo(combo_LocationSoil, "LocationSoil", "LocationID", m_location.ID, "LocationSoilID", "SoilName", "", Data.SortSequences.Ascending, DataUtil.NullableIntToNull(m_locationSoilID), False) = True Then
            combo_LocationSoil.Enabled = True
        Else
            ' On failure the user gets a warning that includes m_dataUtil.lastError, and the combo
            ' is reset to the same empty, disabled state as when there is no location.
            MessageBox.Show("Error: loading combo '" & combo_LocationSoil.Name & "' for Table 'PaddockSection'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            displayDetailLocationReset()
        End If

    End Sub

    Private Sub displayDetailLocationReset()
        ' Reset the location detail display
        combo_LocationSoil.DataSource = Nothing
        combo_LocationSoil.Items.Clear()
        combo_LocationSoil.Enabled = False
    End Sub

    Private Function returnMaxVal(ByVal myVal) As Object
        ' Returns a non-numeric input as an empty string, and clamps a numeric input to a floor of
        ' zero as a Double. For example, "-3" gives 0 and "2.5" gives 2.5.
        Dim tmpval As Object = ""
        If IsNumeric(myVal) Then
            tmpval = Math.Max(0, CDbl(myVal))
        End If
        Return tmpval

    End Function
    Private Sub displayEvalModelProperties(Optional ByVal bRecalc As Boolean = True)
        ' Display the properties for the Evaluation Model
        Dim l_row As Integer
        ' bRecalc is passed straight to getProperties, so callers can redisplay without asking the
        ' model to recompute.
        Dim EvalModelPropertiesPlus As List(Of EvalModelPropertyPlus) = m_evaluationModelSMNPlanNGrain.getProperties(bRecalc)

        ' Set number of rows in grid
        grdModel.Rows.Count = grdModel.Rows.Fixed + EvalModelPropertiesPlus.Count
        l_row = grdModel.Rows.Fixed
        For Each EvalModelPropertyPlus As EvalModelPropertyPlus In EvalModelPropertiesPlus
            grdModel.Item(l_row, "Property") = EvalModelPropertyPlus.Property
            grdModel.Item(l_row, "value") = EvalModelPropertyPlus.Value
            grdModel.Item(l_row, "Low") = EvalModelPropertyPlus.LowVal
            grdModel.Item(l_row, "High") = EvalModelPropertyPlus.HighVal
            grdModel.Item(l_row, "Units") = EvalModelPropertyPlus.Units
            ' The match on "aboveground" ignores case. That row is the only editable one and is
            ' highlighted. If several properties match, the last one sets m_AboveGroundRow.
            If EvalModelPropertyPlus.Property.ToLower.Contains("aboveground") Then
                m_AboveGroundRow = l_row
                grdModel.Rows(l_row).AllowEditing = True
                Dim csAboveGround As CellStyle = grdModel.Styles.Add("AboveGroundBG")
                csAboveGround.BackColor = Color.PowderBlue
                grdModel.Rows(l_row).Style = grdModel.Styles("AboveGroundBG")
                ' The model's value, low and high for the above-ground row are replaced by the
                ' values stored on the recommendation, so the user's earlier entries are shown.
                grdModel.Item(l_row, "value") = m_localRecommendation.localRecommendationSoilMate.AboveGroundDM
                grdModel.Item(l_row, "Low") = m_localRecommendation.localRecommendationSoilMate.AboveGroundDMLow
                grdModel.Item(l_row, "High") = m_localRecommendation.localRecommendationSoilMate.AboveGroundDMHigh
            Else
                grdModel.Rows(l_row).AllowEditing = False
            End If
            l_row = l_row + 1
        Next

    End Sub
    ''' <summary>
    ''' Fills a lookup combo from Table, sorted ascending by Description, and preselects SelectedID.
    ''' On failure it only warns and leaves the combo as the data utility left it.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        ' Populate combo containing values from Table
        If m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) = False Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbCrLf & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    Private Function saveDetail(ByVal IsPrint As Boolean) As Boolean
        Dim validationerror As Boolean = False
        ' VB's Or does not short-circuit, so every validator runs and each one sets or clears its
        ' own error icon, even after an earlier one has failed.
        validationerror = validationerror Or (Not validateSampleDepthFrom())
        validationerror = validationerror Or (Not validateSampleDepthTo())
        validationerror = validationerror Or (Not validateBulkDensity())
        validationerror = validationerror Or (Not validateTargetYield())
        validationerror = validationerror Or (Not validateTargetProtein())
        validationerror = validationerror Or (Not validatePUm1ManureRate())
        validationerror = validationerror Or (Not validatePUm2ManureRate())
        validationerror = validationerror Or (Not validatePUm3ManureRate())
        validationerror = validationerror Or (Not validatePUm4ManureRate())
        validationerror = validationerror Or (Not validateOthers())

        ' Because validation runs before any copying, a failed save leaves
        ' m_localRecommendationSoilMate unchanged and gives the reason only in m_lastError.
        If validationerror = True Then
            m_lastError = "Validation errors"
            Return False
        End If

        m_localRecommendationSoilMate.SampleDate = GetControlDate(date_SampleDate)
        m_localRecommendationSoilMate.PlantingDate = GetControlDate(date_PlantingDate)
        m_localRecommendationSoilMate.HarvestDate = GetControlDate(date_HarvestDate)

        m_localRecommendationSoilMate.SampleDepthFrom = DataUtil.convNullableDecimal(text_SampleDepthFrom.Text)
        m_localRecommendationSoilMate.SampleDepthTo = DataUtil.convNullableDecimal(text_SampleDepthTo.Text)
        m_localRecommendationSoilMate.BulkDensity = DataUtil.convNullableDecimal(text_BulkDensity.Text)
        m_localRecommendationSoilMate.TargetYield = DataUtil.convNullableDecimal(text_TargetYield.Text)
        m_localRecommendationSoilMate.TargetProtein = DataUtil.convNullableDecimal(text_TargetProtein.Text)

        m_localRecommendationSoilMate.TargetYieldLow = DataUtil.convNullableDecimal(text_TargetYieldLow.Text)
        m_localRecommendationSoilMate.TargetProteinLow = DataUtil.convNullableDecimal(text_KRateModel.Text)
        m_localRecommendationSoilMate.TargetYieldHigh = DataUtil.convNullableDecimal(text_TargetYieldHigh.Text)
        m_localRecommendationSoilMate.TargetProteinHigh = DataUtil.convNullableDecimal(text_TargetProteinHigh.Text)
        m_localRecommendationSoilMate.targetOilLow = DataUtil.convNullableDecimal(text_TargetOilLow.Text)
        m_localRecommendationSoilMate.targetOil = DataUtil.convNullableDecimal(text_TargetOil.Text)
        m_localRecommendationSoilMate.targetOilHigh = DataUtil.convNullableDecimal(text_TargetOilHigh.Text)

        ' A valid soil selection comes from the combo that displayDetailLocation filled for
        ' m_location's ID. Otherwise the soil is cleared, and the location ID is still kept when a
        ' location exists.
        If DataUtil.validateCombo(combo_LocationSoil, False) = True Then
            m_localRecommendationSoilMate.LocationID = m_location.ID
            m_localRecommendationSoilMate.LocationSoilID = DataUtil.convToNullableInteger(combo_LocationSoil.SelectedValue)
        Else
            m_localRecommendationSoilMate.LocationSoilID = Nothing
            If m_location Is Nothing Then
                m_localRecommendationSoilMate.LocationID = Nothing
            Else
                m_localRecommendationSoilMate.LocationID = m_location.ID
            End If
        End If
        ' Each lookup combo's SelectedValue is stored as a nullable integer, so a combo with
        ' nothing selected is saved as null rather than zero.
        m_localRecommendationSoilMate.PUm1PastPaddockCropID = DataUtil.convToNullableInteger(combo_PUm1PastPaddockCropID.SelectedValue)
        m_localRecommendationSoilMate.PUm2PastPaddockCropID = DataUtil.convToNullableInteger(combo_PUm2PastPaddockCropID.SelectedValue)
        m_localRecommendationSoilMate.PUm3PastPaddockCropID = DataUtil.convToNullableInteger(combo_PUm3PastPaddockCropID.SelectedValue)

        m_localRecommendationSoilMate.PUm1ManureTypeID = DataUtil.convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue)
        m_localRecommendationSoilMate.PUm1ManureApplicationID = DataUtil.convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue)
        m_localRecommendationSoilMate.PUm1ManureRate = DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)

        m_localRecommendationSoilMate.PUm2ManureTypeID = DataUtil.convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue)
        m_localRecommendationSoilMate.PUm2ManureApplicationID = DataUtil.convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue)
        m_localRecommendationSoilMate.PUm2ManureRate = DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)

        m_localRecommendationSoilMate.PUm3ManureTypeID = DataUtil.convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue)
        m_localRecommendationSoilMate.PUm3ManureApplicationID = DataUtil.convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue)
        m_localRecommendationSoilMate.PUm3ManureRate = DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)
        m_localRecommendationSoilMate.PUm4ManureTypeID = DataUtil.convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue)
        m_localRecommendationSoilMate.PUm4ManureApplicationID = DataUtil.convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue)
        m_localRecommendationSoilMate.PUm4ManureRate = DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)
        m_localRecommendationSoilMate.NonTestedOrganicC = DataUtil.convNullableDecimal(text_NonTestedOrganicC.Text)

        ' An empty override box is stored explicitly as Nothing rather than being left to the
        ' converter.
        If text_OverrideNTransferEfficiency.Text = "" Then
            m_localRecommendationSoilMate.OverrideNTransferEfficiency = Nothing
        Else
            m_localRecommendationSoilMate.OverrideNTransferEfficiency = DataUtil.convNullableDecimal(text_OverrideNTransferEfficiency.Text)
        End If
        m_localRecommendationSoilMate.InCropN = chkInCropN.Checked
        ' With in-crop N on, the harvest index comes from the text box and the growth stage
        ' supplies ZaddocksDays. The growth stage is read only when the combo has items and one is
        ' selected; otherwise the earlier value stays.
        If chkInCropN.Checked Then
            m_localRecommendationSoilMate.HarvestIndexAvg = DataUtil.convDecimal(text_HarvestIndex.Text, 0D)
            If combo_growthStage.Items.Count > 0 Then
                If Not combo_growthStage.SelectedItem Is Nothing Then
                    m_localRecommendationSoilMate.ZaddocksDays = combo_growthStage.SelectedItem.value
                End If
            End If
        Else
            m_localRecommendationSoilMate.ZaddocksDays = Nothing
            ' With in-crop N off, the growth-stage days are cleared and the harvest index is
            ' restored from m_tmpHI. When m_tmpHI is empty, the harvest index is null.
            If m_tmpHI <> "" Then
                m_localRecommendationSoilMate.HarvestIndexAvg = CDec(m_tmpHI)
            Else
                m_localRecommendationSoilMate.HarvestIndexAvg = Nothing
            End If
        End If

        If text_OverrideNTransferEfficiencyLow.Text = "" Then
            m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow = Nothing
        Else
            m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow = DataUtil.convNullableDecimal(text_OverrideNTransferEfficiencyLow.Text)
        End If
        If text_OverrideNTransferEfficiencyHigh.Text = "" Then
            m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh = Nothing
        Else
            m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh = DataUtil.convNullableDecimal(text_OverrideNTransferEfficiencyHigh.Text)
        End If

        m_localRecommendationSoilMate.DepthWeighting = DataUtil.convDecimal(text_DepthWeighting.Text, 0D)

        ' Each above-ground cell overwrites the stored value only if it is numeric. When in-crop N
        ' is on, validateOthers has already zeroed the three cells if any one was non-numeric.
        If IsNumeric(grdModel.Item(m_AboveGroundRow, "value")) Then
            m_localRecommendationSoilMate.AboveGroundDM = grdModel.Item(m_AboveGroundRow, "value")
        End If
        If IsNumeric(grdModel.Item(m_AboveGroundRow, "low")) Then
            m_localRecommendationSoilMate.AboveGroundDMLow = grdModel.Item(m_AboveGroundRow, "low")
        End If

        If IsNumeric(grdModel.Item(m_AboveGroundRow, "high")) Then
            m_localRecommendationSoilMate.AboveGroundDMHigh = grdModel.Item(m_AboveGroundRow, "high")
        End If
        m_localRecommendationSoilMate.Comments = ""

        ' Comments are rebuilt from scratch on each save. Each depth gets a header followed by its
        ' text. For example, depths 0 and 10 give "[Comments for depth 0 to 10]", a line break,
        ' then text_comments.
        m_localRecommendationSoilMate.Comments = "[Comments for depth " & m_localRecommendationSoilMate.SampleDepthFrom & " to " & m_localRecommendationSoilMate.SampleDepthTo & "]" & vbCrLf & text_comments.Text
        'Save Comments
        For dataRow = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
            Dim row As Row = grid_AssociatedProfile.Rows(dataRow)
            ' Each data row's UserData must hold the localRecommendationSoilMateAssociated that
            ' the row shows. Edits to the grid cells reach that object only here.
            Dim item As localRecommendationSoilMateAssociated = row.UserData
            ' Rows with an empty Barcode are skipped entirely, so neither their item nor the
            ' comments are updated from them.
            If row.Item("Barcode") <> "" Then
                item.SampleDepthFrom = DataUtil.convNullableDecimal(row.Item("SampleDepthFrom"))
                item.SampleDepthTo = DataUtil.convNullableDecimal(row.Item("SampleDepthTo"))
                item.BulkDensity = DataUtil.convNullableDecimal(row.Item("BulkDensity"))
                item.DepthWeighting = DataUtil.convNullableDecimal(row.Item("depthWeighting"))

                ' The grid row index chooses the comment box. Rows 1 to 4 map to text_comments2 to
                ' text_Comments5, and any further row adds no comment block.
                Select Case dataRow
                    Case 1
                        m_localRecommendationSoilMate.Comments &= "[Comments for depth " & item.SampleDepthFrom & " to " & item.SampleDepthTo & "]" & vbCrLf & text_comments2.Text

                    Case 2
                        m_localRecommendationSoilMate.Comments &= "[Comments for depth " & item.SampleDepthFrom & " to " & item.SampleDepthTo & "]" & vbCrLf & text_comments3.Text

                    Case 3
                        m_localRecommendationSoilMate.Comments &= "[Comments for depth " & item.SampleDepthFrom & " to " & item.SampleDepthTo & "]" & vbCrLf & text_comments4.Text

                    Case 4
                        m_localRecommendationSoilMate.Comments &= "[Comments for depth " & item.SampleDepthFrom & " to " & item.SampleDepthTo & "]" & vbCrLf & text_Comments5.Text

                End Select

            End If

        Next dataRow
        ' The recalculation runs only after every field and associated item has been updated, so
        ' it sees the values just saved.
        recalcWAPKS()
        Return True
    End Function

    ''' <summary>
    ''' Each of these validators follows the same pattern. On failure it selects the text so the
    ''' user can retype it, shows a message through error_Detail and returns False. On success it
    ''' clears that control's error.
    ''' </summary>
    Private Function validateSampleDepthFrom() As Boolean
        If m_dataUtil.validateDecimal(text_SampleDepthFrom.Text, False, True, True) = False Then
            text_SampleDepthFrom.SelectAll()
            error_Detail.SetError(text_SampleDepthFrom, "A valid Sample Depth From must be entered")
            Return False
        End If

        error_Detail.SetError(text_SampleDepthFrom, "")
        Return True

    End Function

    Private Function validateSampleDepthTo() As Boolean
        If m_dataUtil.validateDecimal(text_SampleDepthTo.Text, False, True, True) = False Then
            text_SampleDepthTo.SelectAll()
            error_Detail.SetError(text_SampleDepthTo, "A valid Sample Depth To must be entered")
            Return False
        End If

        error_Detail.SetError(text_SampleDepthTo, "")
        Return True

    End Function

    Private Function validateBulkDensity() As Boolean
        If m_dataUtil.validateDecimal(text_BulkDensity.Text, False, True, True) = False Then
            text_BulkDensity.SelectAll()
            error_Detail.SetError(text_BulkDensity, "A valid Bulk Density must be entered")
            Return False
        End If

        error_Detail.SetError(text_BulkDensity, "")
        Return True

    End Function

    Private Function validateTargetYield() As Boolean
        If m_dataUtil.validateDecimal(text_TargetYield.Text, False, True, True) = False Then
            text_TargetYield.SelectAll()
            error_Detail.SetError(text_TargetYield, "A valid Target Yield must be entered")
            Return False
        End If

        error_Detail.SetError(text_TargetYield, "")
        ' resetTargetVariance runs only when the target yield is valid.
        resetTargetVariance()
        Return True

    End Function

    Private Function validateTargetProtein() As Boolean
        If m_dataUtil.validateDecimal(text_TargetProtein.Text, False, True, True) = False Then
            text_TargetProtein.SelectAll()
            error_Detail.SetError(text_TargetProtein, "A valid Target Protein must be entered")
            Return False
        End If

        error_Detail.SetError(text_TargetProtein, "")
        Return True

    End Function

    ''' <summary>
    ''' The manure-rate validators differ from the depth, density, yield and protein validators only
    ''' in passing True as the second argument to validateDecimal.
    ''' </summary>
    Private Function validatePUm1ManureRate() As Boolean
        If m_dataUtil.validateDecimal(text_PUm1ManureRate.Text, True, True, True) = False Then
            text_PUm1ManureRate.SelectAll()
            error_Detail.SetError(text_PUm1ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm1ManureRate, "")
        Return True

    End Function
    Private Function validatePUm2ManureRate() As Boolean
        If m_dataUtil.validateDecimal(text_PUm2ManureRate.Text, True, True, True) = False Then
            text_PUm2ManureRate.SelectAll()
            error_Detail.SetError(text_PUm2ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm2ManureRate, "")
        Return True

    End Function
    Private Function validatePUm3ManureRate() As Boolean
        If m_dataUtil.validateDecimal(text_PUm3ManureRate.Text, True, True, True) = False Then
            text_PUm3ManureRate.SelectAll()
            error_Detail.SetError(text_PUm3ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm3ManureRate, "")
        Return True

    End Function
    Private Function validatePUm4ManureRate() As Boolean
        If m_dataUtil.validateDecimal(text_PUm4ManureRate.Text, True, True, True) = False Then
            text_PUm4ManureRate.SelectAll()
            error_Detail.SetError(text_PUm4ManureRate, "A valid Manure Rate To must be entered.")
            Return False
        End If

        error_Detail.SetError(text_PUm4ManureRate, "")
        Return True

    End Function
    ''' <summary>
    ''' The yield variance is checked only when the variance box is ticked. The growth stage,
    ''' harvest index and above-ground cells are checked only when in-crop N is ticked. A growth
    ''' stage is required only if the combo offers any items.
    ''' </summary>
    Private Function validateOthers() As Boolean
        If chkVariance.Checked = True Then
            If m_dataUtil.validateDecimal(text_YieldVariance.Text, True, False, True) = False Then
                text_YieldVariance.SelectAll()
                error_Detail.SetError(text_YieldVariance, "A valid Yield Variance Percentage must be entered.")
                Return False
            End If
        End If
        If chkInCropN.Checked Then
            If combo_growthStage.Items.Count > 0 Then
                If combo_growthStage.SelectedItem Is Nothing Then
                    error_Detail.SetError(combo_growthStage, "A valid Growth Stage must be selected.")
                    Return False
                End If
            End If
            If m_dataUtil.validateDecimal(text_HarvestIndex.Text, True, False, True) = False Then
                text_HarvestIndex.SelectAll()
                error_Detail.SetError(text_HarvestIndex, "A valid Harvest Index must be entered.")
                Return False
            End If

            ' Non-numeric above-ground cells are not reported as an error. Instead, all three are
            ' set to 0. For example, value 5, low blank and high 7 all become 0.
            If (Not IsNumeric(grdModel.Item(m_AboveGroundRow, "value"))) Or (Not IsNumeric(grdModel.Item(m_AboveGroundRow, "low"))) Or (Not IsNumeric(grdModel.Item(m_AboveGroundRow, "high"))) Then
                grdModel.Item(m_AboveGroundRow, "value") = 0
                grdModel.Item(m_AboveGroundRow, "low") = 0
                grdModel.Item(m_AboveGroundRow, "high") = 0
            End If
        End If

        ' Errors are cleared only when every check passes, so an early return leaves any earlier
        ' messages on the other controls.
        error_Detail.SetError(text_YieldVariance, "")
        error_Detail.SetError(combo_growthStage, "")
        error_Detail.SetError(text_HarvestIndex, "")
        error_Detail.SetError(grdModel, "")
        error_Detail.SetError(chkInCropN, "")
        Return True

    End Function
    Private Sub validateDates()
        ' Shows the given message on error_Detail when the sample date does not come before the
        ' harvest date.
        CompareControlDate(date_SampleDate, date_HarvestDate, error_Detail, "Sample Date must be before Harvest Date")
    End Sub

    Private Sub text_Comments_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_comments.TextChanged

    End Sub


End Class
