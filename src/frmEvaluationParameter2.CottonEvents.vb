' Handles the region-climate, cotton and growth-stage control events on the evaluation parameter
' form. Picking a climate region writes example locations into lblRegions, and the variance
' checkbox enables its text box. Edits to variance or target yield both call
' resetTargetVarianceCotton, and the preplant nitrogen percentage drives the postplant value as
' its complement to 100. Uptake efficiency is filled from the growth stage only under the grain N
' model.
Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

    'model ids for the different versions of soil mate. Eventally we'll be building this from the database
    Private Enum Models
        ''' <summary>
        ''' There are no explicit values, so Grain is 0 and Cotton is 1.
        ''' </summary>
        Grain               'grain model
        Cotton              'cotton
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so 0 matches no named member.
    ''' </summary>
    Public Enum LEGUMES
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum

    Public Enum CROP_TYPE
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum

    Public Enum CROP_CLASS
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum


    ''' <summary>
    ''' Clears the label when nothing is selected or the value is DBNull. It returns early without
    ''' touching the label when the value is a DataRowView rather than an id.
    ''' </summary>
    Private Sub showRegionClimateExamples()
        If combo_RegionClimate.SelectedValue Is Nothing Then
            lblRegions.Text = ""
            Exit Sub
        End If
        ' The type name is lowercased so the comparison below does not depend on casing.
        Dim className As String = combo_RegionClimate.SelectedValue.GetType().Name.ToLower()

        If (className = "datarowview") Then Exit Sub

        If (combo_RegionClimate.SelectedValue IsNot DBNull.Value) Then
            ' Ids 1 to 7 each map to a fixed list of locations. Any other id falls through Case
            ' Else with modelText still empty, which blanks the label.
            Dim climateID As Integer? = DirectCast(combo_RegionClimate.SelectedValue, Integer?)
            Dim modelText As String = ""
            If climateID.HasValue Then
                Select Case climateID
                    Case 1
                        modelText = "Breeza"
                    Case 2
                        modelText = "Boggabri, Lockyer, Pittsworth"
                    Case 3
                        modelText = "Hillston, Macquarie"
                    Case 4
                        modelText = "Dalby, Kingaroy, Namoi, Theodore"
                    Case 5
                        modelText = "Colly,Gwydir, MacIntyre, Mungindi"
                    Case 6
                        modelText = "Dirran, Walgett, St George"
                    Case 7
                        modelText = "Bourke, Emerald"
                    Case Else
                End Select
                lblRegions.Text = modelText
            End If
        Else
            lblRegions.Text = ""
        End If
    End Sub
   
    Private Sub combo_RegionClimate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_RegionClimate.SelectedIndexChanged
        showRegionClimateExamples()
    End Sub

    Private Sub chkVarianceCotton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVarianceCotton.CheckedChanged
        ' The sender is read late-bound, so this relies on it having a Checked property. The
        ' variance box is editable only while checked.
        If sender.checked Then
            text_VarianceCotton.Enabled = True
        Else
            text_VarianceCotton.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Variance and target yield edits share one reset routine, so either change has the same
    ''' effect.
    ''' </summary>
    Private Sub text_VarianceCotton_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_VarianceCotton.TextChanged
        resetTargetVarianceCotton()
    End Sub
    Private Sub text_CottonTargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_CottonTargetYield.TextChanged
        resetTargetVarianceCotton()
    End Sub
    Private Sub text_cottonNAppliedPreplant_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_cottonNAppliedPreplant.TextChanged
        ' For example, a preplant value of 30 sets postplant to 70. Non-numeric text leaves
        ' postplant as it was.
        If IsNumeric(text_cottonNAppliedPreplant.Text) Then
            text_cottonNAppliedPostplant.Text = 100 - CDbl(text_cottonNAppliedPreplant.Text)
        End If
    End Sub

    'sets the parameter box is selections change
    Private Sub combo_growthStage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_growthStage.SelectedIndexChanged
        If combo_growthStage.SelectedItem Is Nothing Then
            Exit Sub
        End If
        ' Under any other model, text_UptakeEfficiency keeps its current text.
        If m_evalModelID = Recommendation.EvalModels.SoilMate_NPlanNGrain Then
            text_UptakeEfficiency.Text = Data.GrainN.returnNTEFromGrowthStage(combo_growthStage)
        End If
    End Sub
    ''' <summary>
    ''' This handler and the three that follow have empty bodies, so these selections trigger
    ''' nothing here.
    ''' </summary>
    Private Sub combo_ProductionType_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_ProductionType.SelectedIndexChanged

    End Sub
    Private Sub combo_PreviousCropFactor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_PreviousCropFactor.SelectedIndexChanged
    End Sub
    Private Sub combo_SoilTypeFactor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_SoilTypeFactor.SelectedIndexChanged
    End Sub
    Private Sub combo_SoilStructureFactor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_SoilStructureFactor.SelectedIndexChanged
    End Sub

End Class
