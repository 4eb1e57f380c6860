' Event handlers for an evaluation-parameter form. They enable or grey out dependent combo boxes
' as the user picks crop class, plant type, irrigation and mill by-product. They recompute derived
' text fields such as nutrient estimates, yield ranges and adjusted yield potential whenever an
' input changes, and they move paddocks between an available list and a selected list. Location
' choice goes through setMyLocation, which opens a list dialog, loads the chosen Location into the
' shared m_location field, saves its ID as the default setting, and then calls
' displayDetailLocation to fill the location text box and soil-type combo.
Imports SoilMate.Data

Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works out which location the dialog should preselect: the ID of the loaded m_location if
    ''' there is one, else the saved DefaultLocationID setting when validateLong accepts it;
    ''' otherwise l_locationID stays -1.
    ''' </summary>
    Private Sub setMyLocation(ByVal myTextLocation As TextBox, ByVal myComboSoilType As ComboBox)
        Dim l_locationID As Long = -1
        Dim l_FrmListSelection As frmListSelection
        Dim l_locationIDCur As String

        ' Get the ID of the current location
        If m_location Is Nothing Then
            l_locationIDCur = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")

            If m_dataUtil.validateLong(l_locationIDCur, False, False) Then
                l_locationID = CLng(l_locationIDCur)
            End If
        Else
            l_locationID = m_location.ID
        End If

        ' Cancelling the dialog leaves m_location as it was, but the controls are still refreshed
        ' below.
        l_FrmListSelection = New frmListSelection(New Location, l_locationID, Nothing, False)
        With l_FrmListSelection
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' An existing Location object is reused and reloaded with the chosen ID rather
                ' than replaced.
                If m_location Is Nothing Then
                    m_location = New Location
                End If

                ' Only a successful load is remembered as the default for the next time no
                ' location is loaded. A failed load sets m_location to Nothing, which also
                ' discards any location loaded before.
                If m_location.loadDetail(EditModes.Edit, CLng(.ID)) Then
                    SaveSetting(ApplicationTitle, "System", "DefaultLocationID", CStr(.ID))
                Else
                    m_location = Nothing
                End If
            End If

            ' The dialog is disposed before the display refresh, and the refresh runs whether or
            ' not OK was pressed.
            .Dispose()

            displayDetailLocation(myTextLocation, myComboSoilType)
        End With

    End Sub

    ''' <summary>
    ''' With no location, this clears the text box and disables the soil combo. Otherwise it shows
    ''' the location name and fills the soil combo from LocationSoil rows whose LocationID matches,
    ''' showing SoilName in ascending order and passing m_locationSoilID along.
    ''' </summary>
    Private Sub displayDetailLocation(ByVal myTextLocation As TextBox, ByVal myComboSoilType As ComboBox)
        If m_location Is Nothing Then
            myTextLocation.Text = ""

            displayDetailLocationReset(myComboSoilType)
        Else
            myTextLocation.Text = DataUtil.convString(m_location.LocationName, "")

            If m_dataUtil.populateCombo(myComboSoilType, "LocationSoil", "LocationID", m_location.ID, "LocationSoilID", _
                                        "SoilName", "", SortSequences.Ascending, m_locationSoilID, False) Then

                myComboSoilType.Enabled = True
            Else
                ' On a failed fill, the error from m_dataUtil.lastError is shown and the combo is
                ' reset, so a partly bound list is not left enabled.
                MessageBox.Show("Error: loading combo '" & myComboSoilType.Name & "' for Table 'PaddockSection'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                displayDetailLocationReset(myComboSoilType)
            End If
        End If
    End Sub

    Private Sub displayDetailLocationReset(ByVal myComboSoilType As ComboBox)
        ' DataSource is cleared first because WinForms will not let Items be cleared while a data
        ' source is bound.
        myComboSoilType.DataSource = Nothing
        myComboSoilType.Items.Clear()
        myComboSoilType.Enabled = False
    End Sub

    Private Sub Combo_CropClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_CropClass.SelectedIndexChanged
        'If the user selects a crop plant as a crop class
        If Combo_CropClass.SelectedItem(0) = CROP_CLASS.CROP_PLANT Then
            'Allow the user to specify the type of plant
            Combo_PlantType.Enabled = True
            ' A black label marks an enabled field, and a light grey label marks a disabled one;
            ' the other handlers here follow the same pattern.
            lblPlantType.ForeColor = Color.Black
        Else
            Combo_PlantType.Enabled = False
            lblPlantType.ForeColor = Color.LightGray
        End If
    End Sub

    Private Sub Combo_PlantType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_PlantType.SelectedIndexChanged
        'If the user selects the legume type
        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then
            'Allow the user to specify whether or not the plant has been harvested
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
            lblHarvested.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
            lblDryMassRating.ForeColor = Color.Black
        Else
            ' Values are reset to 0 before the combos are disabled, so legume-only answers are not
            ' kept for a non-legume plant type.
            Combo_LegumeCrop.SelectedValue = 0
            Combo_Harvested.SelectedValue = 0
            Combo_DryMassRating.SelectedValue = 0
            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray
            Combo_Harvested.Enabled = False
            lblHarvested.ForeColor = Color.LightGray
            Combo_DryMassRating.Enabled = False
            lblDryMassRating.ForeColor = Color.LightGray
        End If
    End Sub

    Private Sub Combo_Irrigation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_Irrigation.SelectedIndexChanged
        'If irrigation has been selected
        If Combo_Irrigation.SelectedItem(0) = 1 Then
            'Allow the user to specify the type of irrigation.
            enableIrrigation(True)
        Else
            enableIrrigation(False)
        End If
    End Sub

    Private Sub combo_millbyproduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_millbyproduct.SelectedIndexChanged
        'If the user selects a by-product 
        If combo_millbyproduct.SelectedItem(0) <> 0 Then
            'Allow them select to the application rate of the by-product
            Combo_MillByProductRate.Enabled = True
            lblAppRate.ForeColor = Color.Black
        Else
            'Set the application rate combo box  back to default
            Combo_MillByProductRate.SelectedValue = 0
            Combo_MillByProductRate.Enabled = False
            lblAppRate.ForeColor = Color.LightGray
        End If
    End Sub

    Private Sub Text_NConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_NConcentration.TextChanged
        ' Estimate is concentration times irrigation volume, for example 2.5 × 4 = 10. It is
        ' recalculated only when the concentration changes, and it is left untouched unless both
        ' boxes are numeric.
        If IsNumeric(Text_NConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_NEstimate.Text = CDbl(Text_NConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    Private Sub Text_SConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_SConcentration.TextChanged
        If IsNumeric(Text_SConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_SEstimate.Text = CDbl(Text_SConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    Private Sub Text_KConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_KConcentration.TextChanged
        If IsNumeric(Text_KConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_KEstimate.Text = CDbl(Text_KConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    ''' <summary>
    ''' Adjusted yield potential is the entered ABY scaled by 1.2, for example 50 gives 60; empty or
    ''' non-numeric input leaves Text_ADYP unchanged.
    ''' </summary>
    Private Sub text_ABY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_ABY.TextChanged
        Dim myABY As Double = 0.0
        Dim myADY As Double = 0.0
        Dim myADYP As Double = 0.0

        If text_ABY.Text <> "" And IsNumeric(text_ABY.Text) Then
            myABY = text_ABY.Text
            myADYP = myABY * 1.2

            If myADYP <= 100.0 Then
                myADY = myADYP * 1.4
            Else
                myADY = 140.0 + (myADYP - 100.0)
            End If

            Text_ADYP.Text = myADYP
        End If
    End Sub

    Private Sub combo_District_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_District.SelectedIndexChanged
        Dim l_DistrictID As Integer
        Dim l_SugarDistrictQuery As IQueryable(Of Linq.Ref_SugarDistrict)
        Dim l_SugarDistrict As Linq.Ref_SugarDistrict
        ' A fresh data context is opened per selection and disposed once FirstOrDefault has run
        ' the query, so the returned row is already in memory.
        Dim l_SugarLinqDB As New Linq.SoilMate_LinqDataContext(g_connectionString)

        l_DistrictID = 0
        ' The district ID comes from the first column of the selected row.
        l_DistrictID = combo_District.SelectedItem(0)

        l_SugarDistrictQuery = From x In l_SugarLinqDB.Ref_SugarDistricts Where x.SugarDistrictID = l_DistrictID Select x
        l_SugarDistrict = l_SugarDistrictQuery.FirstOrDefault
        l_SugarLinqDB.Dispose()

        ' When no reference row matches the ID, the yield potential box is blanked rather than
        ' left showing the previous district's value.
        If Not l_SugarDistrict Is Nothing Then
            text_DYP.Text = l_SugarDistrict.YieldPotential
        Else
            text_DYP.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' SelectedValue can arrive either as a DataRowView or as the plain value. In the first case
    ''' the ID is read from the row's first column, and a DBNull ID skips reloading entirely.
    ''' </summary>
    Private Sub combo_ProductionType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If combo_ProductionType.SelectedValue.GetType().Name.ToLower = "datarowview" Then
            If combo_ProductionType.SelectedValue.item(0) Is DBNull.Value = False Then
                ' The previous-crop factor combo is reloaded keyed on Cotton_ProductionTypeID,
                ' passing the factor ID currently stored on the prelogged lab test.
                LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", combo_ProductionType.SelectedValue.item(0), "Cotton_PreviousCrop_FactorID", "Description")
            End If
        Else
            LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", combo_ProductionType.SelectedValue, "Cotton_PreviousCrop_FactorID", "Description")
        End If
    End Sub

    Private Sub button_SelectPaddock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_SelectPaddock.Click
        ' Only the item at SelectedIndex is moved, even if several are selected. Its value and
        ' text are copied into a new ValueAndText for the other list.
        If lbxPaddocks.SelectedItems.Count > 0 Then
            Dim l_selectedIndex As Integer?
            Dim l_vat As ValueAndText
            l_selectedIndex = lbxPaddocks.SelectedIndex
            l_vat = New ValueAndText(lbxPaddocks.Items(l_selectedIndex.Value).value, lbxPaddocks.Items(l_selectedIndex.Value).text)

            ' The item is added to the target before being removed from the source, so the saved
            ' index still points at it when RemoveAt runs.
            lbxSelectedPaddocks.Items.Add(l_vat)
            lbxPaddocks.Items.RemoveAt(l_selectedIndex.Value)

            ' Once the available list is empty there is nothing to select, so the button is
            ' disabled; the deselect button is enabled because the selected list now holds at
            ' least one item.
            If lbxPaddocks.Items.Count > 0 Then
                button_SelectPaddock.Enabled = True
            Else
                button_SelectPaddock.Enabled = False
            End If

            button_DeselectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical, "Paddock")
        End If
    End Sub

    Private Sub button_DeselectPaddock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_DeselectPaddock.Click
        ' Mirrors the select handler in the opposite direction, returning a paddock to the
        ' available list.
        If lbxSelectedPaddocks.SelectedItems.Count > 0 Then
            Dim l_selectedIndex As Integer?
            Dim l_vat As ValueAndText
            l_selectedIndex = lbxSelectedPaddocks.SelectedIndex
            l_vat = New ValueAndText(lbxSelectedPaddocks.Items(l_selectedIndex.Value).value, lbxSelectedPaddocks.Items(l_selectedIndex.Value).text)

            lbxPaddocks.Items.Add(l_vat)
            lbxSelectedPaddocks.Items.RemoveAt(l_selectedIndex.Value)

            If lbxSelectedPaddocks.Items.Count > 0 Then
                button_DeselectPaddock.Enabled = True
            Else
                button_DeselectPaddock.Enabled = False
            End If

            button_SelectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical, "Paddock")
        End If
    End Sub

    Private Sub cboFarm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFarm.SelectedIndexChanged
        ResetListPaddocks()
    End Sub

    ''' <summary>
    ''' Rebuilds the available list for the farm in cboFarm. The current paddock m_paddockID and any
    ''' paddock already in lbxSelectedPaddocks are left out, so a chosen paddock is not offered
    ''' twice. Selections made under another farm survive a farm change.
    ''' </summary>
    Private Sub ResetListPaddocks()
        Dim l_farmID As Integer
        Dim l_selectedPaddocks As List(Of Integer)
        lbxPaddocks.Items.Clear()

        l_farmID = 0
        l_farmID = cboFarm.SelectedItem(0)
        l_selectedPaddocks = New List(Of Integer)
        ' Selected IDs are collected first so the query can exclude them.
        For Each item In lbxSelectedPaddocks.Items
            l_selectedPaddocks.Add(item.value)
        Next

        Dim paddocks = From x In _smDB.Paddocks Where x.FarmID = l_farmID And x.PaddockID <> m_paddockID _
                        And Not l_selectedPaddocks.Contains(x.PaddockID) _
                        Select New With {x.PaddockID, .PaddockName = x.PaddockName + "(" + x.Farm.FarmName + ")"}
        ' Distinct drops repeated ID and name pairs before the items are added.
        Dim lp = paddocks.Distinct.ToList
        If lp.Count > 0 Then
            Dim vat As ValueAndText
            For Each xx In lp
                vat = New ValueAndText(xx.PaddockID, xx.PaddockName)
                lbxPaddocks.Items.Add(vat)
            Next
        End If

        If lbxPaddocks.Items.Count > 0 Then
            button_SelectPaddock.Enabled = True
        Else
            button_SelectPaddock.Enabled = False
        End If
    End Sub

    Private Sub chk_InCropN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_InCropN.CheckedChanged
        ' Each time the box is checked, the harvest index is fetched again using the current text
        ' of its field.
        If sender.checked Then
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

    Private Sub chkVariance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVariance.CheckedChanged
        If sender.checked Then
            text_YieldVariance.Enabled = True
        Else
            text_YieldVariance.Enabled = False
        End If
    End Sub

    Private Sub text_YieldVariance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_YieldVariance.TextChanged
        resetTargetVariance()
    End Sub

    Private Sub text_GrainTargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetYield.TextChanged
        resetTargetVariance()
    End Sub

    ''' <summary>
    ''' The variance percentage is divided by 100 and rounded to two places, so 10 becomes 0.10, and
    ''' 12.345 becomes 0.12. A target of 5 then gives a low of 4.5 and a high of 5.5.
    ''' </summary>
    Private Sub resetTargetVariance()
        If IsNumeric(text_YieldVariance.Text) Then
            Dim lv_variance As Double = 0.0
            lv_variance = Math.Round(CDbl(text_YieldVariance.Text) / 100.0, 2)

            If IsNumeric(text_GrainTargetYield.Text) Then
                text_GrainTargetYieldLow.Text = CDbl(text_GrainTargetYield.Text) - CDbl(text_GrainTargetYield.Text) * lv_variance
                text_GrainTargetYieldHigh.Text = CDbl(text_GrainTargetYield.Text) + CDbl(text_GrainTargetYield.Text) * lv_variance
            End If
        Else
            ' Non-numeric input is rejected and the box cleared. Clearing raises TextChanged again
            ' with an empty string, which passes through here silently instead of repeating the
            ' message.
            If text_YieldVariance.Text <> "" Then
                MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.Exclamation, "Yield Variance")
            End If

            text_YieldVariance.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Cotton counterpart of resetTargetVariance, using the same percentage rounding and low/high
    ''' calculation on the cotton fields.
    ''' </summary>
    Private Sub resetTargetVarianceCotton()
        If IsNumeric(text_VarianceCotton.Text) Then
            Dim lv_variance As Double = 0.0
            lv_variance = Math.Round(CDbl(text_VarianceCotton.Text) / 100.0, 2)

            If IsNumeric(text_CottonTargetYield.Text) Then
                text_CottonTargetYieldLow.Text = CDbl(text_CottonTargetYield.Text) - CDbl(text_CottonTargetYield.Text) * lv_variance
                text_CottonTargetYieldHigh.Text = CDbl(text_CottonTargetYield.Text) + CDbl(text_CottonTargetYield.Text) * lv_variance
            End If
        Else
            If text_VarianceCotton.Text <> "" Then
                MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.Exclamation, "Yield Variance")
            End If

            text_VarianceCotton.Text = ""
        End If
    End Sub

    Private Sub text_GrainTargetProtein_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetProtein.TextChanged
        ' Low and high protein both mirror the target. Non-numeric text leaves them as they were,
        ' while an empty target clears them.
        If IsNumeric(sender.text) Or sender.text = "" Then
            text_GrainTargetProteinLow.Text = sender.text
            text_GrainTargetProteinHigh.Text = sender.text
        End If
    End Sub

    Private Sub button_GrainDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GrainDefaults.Click
        ' Fills the form with default values for the grain model.
        populateDefaults(frmEvaluationParameter.Models.Grain)
    End Sub
End Class
