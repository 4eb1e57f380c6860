' Drives a form for entering sugarcane evaluation inputs. On load it sets the caption from
' reference text, hides the advanced tab, runs the evaluation model once through recalculate and
' then fills the controls from m_localRecommendationSoilMate through displayDetail. The
' recalculation has to come first so that the values shown are the ones the model has just
' calculated and written back. Combo handlers enable or clear dependent fields and grey their
' labels. Text handlers derive estimates from other boxes. The paddock buttons move entries
' between an available list and a selected list, and the Close and Calculate buttons persist the
' inputs through saveDetail before acting.
Imports System.ComponentModel

Partial Public Class frmEvalModelSMSugar
    Inherits System.Windows.Forms.Form

#Region "Form loading, saving and error check"


    Private Sub frmEvalModelSMSugar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caption is built from the reference text stored for the SoilMate sugarcane
        ' evaluation model.
        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", Recommendation.EvalModels.SoilMate_Sugarcane)


        TabItem_Advanced.Visible = False

        'update data
        recalculate()
        displayDetail()
    End Sub

    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
        ' The form only reports OK and closes when saving succeeds; otherwise the last error
        ' recorded in m_lastError is shown and the form stays open.
        If saveDetail(False) Then
            DialogResult = Windows.Forms.DialogResult.OK
            ' A modal caller is released by setting DialogResult, so Close is only called when the
            ' form was shown modelessly.
            If Not Me.Modal Then Me.Close()
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If
    End Sub

    ''' <summary>
    ''' Tries scenarios 1 to 5 in order. A scenario that throws is skipped and the next one is
    ''' tried. The first scenario that does not throw ends the loop, whether or not it has a
    ''' sugarcane model, so at most one scenario is ever calculated.
    ''' </summary>
    Private Sub recalculate()
        For i As Integer = 1 To 5
            Try
                Dim evalScenario As Recommendation.localRecommendationEvaluationScenario
                evalScenario = m_localRecommendationEvaluation.Scenario(i)
                If evalScenario.localRecommendationEvaluation.Evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_Sugarcane) Then
                    Dim evalContainer As IEvaluationModel
                    ' The model is calculated first and its results are then pushed into the
                    ' analyte values in Update mode, so later reads of analyte values see the new
                    ' results.
                    evalContainer = evalScenario.loadEvaluationModel(Recommendation.EvalModels.SoilMate_Sugarcane)
                    'do the calculation
                    evalContainer.calculateModel()
                    'update the database values
                    evalContainer.updateAnalyte(Recommendation.AnalyteUpdateModes.Update)
                End If
                ' This line is reached only when nothing above threw, which is what stops the loop
                ' after the first workable scenario.
                Exit For
            Catch ex As Exception
                'assume evaluation model is not active
            End Try
        Next

    End Sub

    Private Sub button_Calculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Calculate.Click
        ' The inputs are saved before the model properties are redisplayed, so the display
        ' reflects what was just stored; if saving fails, nothing is refreshed.
        If saveDetail(False) Then
            displayEvalModelProperties()
        End If
    End Sub


    Private Sub button_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Preview.Click
        If saveDetail(True) Then
        End If
    End Sub

    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click
        If saveDetail(True) Then
        End If
    End Sub

    Private Sub button_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Export.Click
    End Sub

    Private Sub button_Email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Email.Click
    End Sub

    ''' <summary>
    ''' Each manure-rate box runs its own validation routine when it loses focus; the
    ''' CancelEventArgs is not used, so focus is never held back here.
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

#Region "Form field changed events"
    Private Sub combo_District_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_District.SelectedIndexChanged

        Dim db As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)


        Dim m_district As Integer = 0
        ' Column 0 of the selected combo row is taken as the district ID, and the yield potential
        ' for that district is shown at once.
        m_district = combo_District.SelectedItem(0)
        text_DYP.Text = getDYP(m_district)
    End Sub

    ''' <summary>
    ''' Returns an empty string when no ID is given or no Ref_SugarDistrict row matches; otherwise
    ''' it returns the district's YieldPotential converted to a string.
    ''' </summary>
    Private Function getDYP(ByVal DistrictID As Integer?) As String
        getDYP = ""
        If DistrictID.HasValue Then
            Dim db As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
            Dim district As Linq.Ref_SugarDistrict

            ' FirstOrDefault returns Nothing rather than throwing when no row matches, which the
            ' check below relies on.
            district = (From x As Linq.Ref_SugarDistrict In db.Ref_SugarDistricts Where x.SugarDistrictID = DistrictID Select x).FirstOrDefault()
            If district IsNot Nothing Then
                getDYP = district.YieldPotential
            End If
        End If
    End Function
    Private Sub text_ABY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_ABY.TextChanged
        Dim dblABY As Double = 0
        Dim dblAD1 As Double = 0
        Dim dblAD2 As Double = 0

        ' Empty or non-numeric input leaves the adjusted yield box unchanged.
        If (text_ABY.Text <> "") And IsNumeric(text_ABY.Text) Then
            dblABY = CDbl(text_ABY.Text)
            'update volume
            dblAD1 = dblABY * 1.2
            If dblAD1 <= 100 Then
                dblAD2 = dblAD1 * 1.4
            Else
                dblAD2 = 140 + (dblAD1 - 100)
            End If

            'update sample volume
            Text_ADYP.Text = dblAD1
        End If

    End Sub


#End Region

#Region "Combo Changed events"
    Private Sub Combo_CropClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_CropClass.SelectedIndexChanged
        ' Only the plant crop class allows a plant type. Any other class resets the plant type to
        ' 0 and disables it. If that reset changes the selection, it raises
        ' Combo_PlantType_SelectedIndexChanged, which then clears the legume fields.
        If Combo_CropClass.SelectedItem(0) = CROP_CLASS.CROP_PLANT Then
            Combo_PlantType.Enabled = True
            lblPlantType.ForeColor = Color.Black
        Else
            Combo_PlantType.SelectedValue = 0
            Combo_PlantType.Enabled = False
            lblPlantType.ForeColor = Color.LightGray
        End If

    End Sub

    Private Sub Combo_PlantType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_PlantType.SelectedIndexChanged
        ' The legume crop, harvested and dry-mass rating combos only apply to legume plant types.
        ' For other types they are reset to 0 before being disabled, so no stale legume choice
        ' remains.
        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
            lblHarvested.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
            lblDryMassRating.ForeColor = Color.Black
        Else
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

    Private Sub Combo_Irrigation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Irrigation.SelectedIndexChanged

        ' A value of 1 in column 0 of the selected row turns the irrigation inputs on; any other
        ' value turns them off.
        If Combo_Irrigation.SelectedItem(0) = 1 Then
            enableIrrigation(True)
        Else
            enableIrrigation(False)
        End If

    End Sub

    Private Sub combo_millbyproduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_millbyproduct.SelectedIndexChanged
        ' A mill by-product value of 0 means none, so the application rate is reset to 0 and
        ' disabled; any other value enables the rate.
        If combo_millbyproduct.SelectedItem(0) <> 0 Then
            Combo_MillByProductRate.Enabled = True
            lblAppRate.ForeColor = Color.Black
        Else
            Combo_MillByProductRate.SelectedValue = 0
            Combo_MillByProductRate.Enabled = False
            lblAppRate.ForeColor = Color.LightGray
        End If

    End Sub

    Private Sub Text_NConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_NConcentration.TextChanged
        ' Each estimate is its concentration times the irrigation volume; for example, 2 × 50
        ' gives 100. If either box is not numeric, the estimate keeps its old text.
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
#End Region

#Region "Functional events"

    Private Sub button_SelectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectPaddock.Click
        ' The count check keeps SelectedIndex from being -1 when it is used to index Items below.
        If lbxPaddocks.SelectedItems.Count > 0 Then
            Dim index As Integer?
            index = lbxPaddocks.SelectedIndex
            ' A new ValueAndText is built from the selected entry's value and text, and the
            ' original is then removed from the available list.
            Dim aItem As New ValueAndText(lbxPaddocks.Items(index.Value).value, lbxPaddocks.Items(index.Value).text)

            lbxSelectedPaddocks.Items.Add(aItem)
            lbxPaddocks.Items.RemoveAt(index.Value)
            ' Select is disabled once no available paddocks remain. Deselect is always enabled
            ' because the selected list now holds at least one entry.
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

    Private Sub button_DeselectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_DeselectPaddock.Click
        ' This mirrors the select handler, moving the chosen entry back to the available list and
        ' updating both buttons the same way.
        If lbxSelectedPaddocks.SelectedItems.Count > 0 Then
            Dim index As Integer?
            index = lbxSelectedPaddocks.SelectedIndex
            Dim aItem As New ValueAndText(lbxSelectedPaddocks.Items(index.Value).value, lbxSelectedPaddocks.Items(index.Value).text)
            lbxPaddocks.Items.Add(aItem)
            lbxSelectedPaddocks.Items.RemoveAt(index.Value)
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

#End Region

#Region "Display data files"

    Private Sub displayDetail()
        ' The first tab is shown each time the detail is displayed.
        TabControl_Main.SelectedTabIndex = 0

        'display header fields
        LoadSugarCombos()
        text_DYP.Text = getDYP(m_localRecommendationSoilMate.Sugar_DistrictID)

        ' Nullable stored values are shown as an empty string when they have no value.
        text_ABY.Text = If(m_localRecommendationSoilMate.Sugar_AverageBlockYield, "")
        Text_ADYP.Text = If(m_localRecommendationSoilMate.Sugar_AdjustedYieldPotential, "")

        text_NonTestedNitricK.Text = If(m_localRecommendationSoilMate.NonTestedNitricK, "")

        ' When the lab already supplies a K value for this model, the non-tested nitric K entry is
        ' disabled, so the lab figure is used instead of a manual one.
        If m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_Sugarcane, Recommendation.EvalModelParameters.K_LAB, Nothing) IsNot Nothing Then
            text_NonTestedNitricK.Enabled = False
        Else
            text_NonTestedNitricK.Enabled = True
        End If

        'irrigation
        text_IrrigationVolume.Text = If(m_localRecommendationSoilMate.Sugar_IrrigationVolume, "")
        Text_NConcentration.Text = If(m_localRecommendationSoilMate.Sugar_NConcentration, "")
        text_NEstimate.Text = If(m_localRecommendationSoilMate.Sugar_NEstimate, "")
        Text_KConcentration.Text = If(m_localRecommendationSoilMate.Sugar_KConcentration, "")
        text_KEstimate.Text = If(m_localRecommendationSoilMate.Sugar_KEstimate, "")
        Text_SConcentration.Text = If(m_localRecommendationSoilMate.Sugar_SConcentration, "")
        text_SEstimate.Text = If(m_localRecommendationSoilMate.Sugar_SEstimate, "")

        If m_localRecommendationSoilMate.NonTestedNitricK.HasValue Then
            text_NonTestedNitricK.Text = m_localRecommendationSoilMate.NonTestedNitricK.Value.ToString()
        Else
            text_NonTestedNitricK.Text = ""
        End If

        ' The remaining steps show the model properties and lab results grid, reset the paddock
        ' lists, and switch the irrigation inputs on or off to match the stored irrigation flag.
        text_Comments.Text = m_localRecommendationSoilMate.Comments

        displayEvalModelProperties()
        m_localRecommendationSoilMate.displayLabResults(grid_LabResults)

        'list box for paddocks
        ResetListPaddocks()
        If m_localRecommendationSoilMate.Sugar_Irrigation Then enableIrrigation(True) Else enableIrrigation(False)
    End Sub
#End Region

End Class
