' Switches groups of input controls on the form between usable and greyed-out states, with one
' method per group. Each method takes a single Boolean: True enables the controls and turns their
' labels black, and False disables them and turns the labels light gray. Most disable branches
' also wipe the group's value, so a hidden input does not keep a stale choice; the mill by-product
' rate combo keeps its selection. The methods share no state beyond the form's controls and can be
' called in any order.
Partial Public Class frmEvalModelSMSugar
    Inherits System.Windows.Forms.Form

#Region "UI Methods"
    ''' <summary>
    ''' Disabling keeps whatever rate is selected, unlike the other combo groups, so re-enabling
    ''' shows the earlier choice again.
    ''' </summary>
    Private Sub enableAppRate(ByVal bMode As Boolean)
        If bMode = True Then
            'enable
            lblAppRate.ForeColor = Color.Black
            Combo_MillByProductRate.Enabled = True

        Else
            'disable 
            lblAppRate.ForeColor = Color.LightGray
            Combo_MillByProductRate.Enabled = False

        End If
    End Sub

    Private Sub enableDryMassRating(ByVal bMode As Boolean)
        If bMode = True Then
            'enable
            lblDryMassRating.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True

        Else
            'disable 
            lblDryMassRating.ForeColor = Color.LightGray
            Combo_DryMassRating.Enabled = False
            ' Setting SelectedValue to 0 after disabling means the greyed-out combo no longer
            ' reports the user's earlier rating.
            Combo_DryMassRating.SelectedValue = 0

        End If
    End Sub

    Private Sub enableHarvested(ByVal bMode As Boolean)
        If bMode = True Then
            'enable
            lblHarvested.ForeColor = Color.Black
            Combo_Harvested.Enabled = True

        Else
            'disable 
            lblHarvested.ForeColor = Color.LightGray
            Combo_Harvested.Enabled = False
            ' Same reset as the dry mass rating, so the harvested choice is dropped whenever the
            ' group is switched off.
            Combo_Harvested.SelectedValue = 0

        End If
    End Sub

    Private Sub enablePlantType(ByVal bMode As Boolean)
        If bMode = True Then
            'enable
            Combo_PlantType.Enabled = True
            lblPlantType.ForeColor = Color.Black
        Else
            ' Here the value is reset before Enabled goes False, the reverse of the rating and
            ' harvested groups, but both orders leave the same end state.
            Combo_PlantType.SelectedValue = 0
            Combo_PlantType.Enabled = False
            lblPlantType.ForeColor = Color.LightGray
        End If
    End Sub

    Private Sub enableLegume(ByVal bMode As Boolean)
        If bMode = True Then
            'enable
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
        Else
            Combo_LegumeCrop.SelectedValue = 0
            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' The irrigation group holds the volume plus the N, S and K concentration and estimate boxes,
    ''' which is seven text boxes and seven labels that always change together.
    ''' </summary>
    Private Sub enableIrrigation(ByVal bMode As Boolean)
        If bMode = True Then
            'enable
            lblVolume.ForeColor = Color.Black
            lblNConcentration.ForeColor = Color.Black
            lblSConcentration.ForeColor = Color.Black
            lblKConcentration.ForeColor = Color.Black
            lblNEstimate.ForeColor = Color.Black
            lblSEstimate.ForeColor = Color.Black
            lblKEstimate.ForeColor = Color.Black

            text_IrrigationVolume.Enabled = True
            Text_NConcentration.Enabled = True
            Text_SConcentration.Enabled = True
            Text_KConcentration.Enabled = True
            text_NEstimate.Enabled = True
            text_SEstimate.Enabled = True
            text_KEstimate.Enabled = True
        Else
            'disable 
            lblVolume.ForeColor = Color.LightGray
            lblNConcentration.ForeColor = Color.LightGray
            lblSConcentration.ForeColor = Color.LightGray
            lblKConcentration.ForeColor = Color.LightGray
            lblNEstimate.ForeColor = Color.LightGray
            lblSEstimate.ForeColor = Color.LightGray
            lblKEstimate.ForeColor = Color.LightGray

            ' Text is blanked in the disable branch, so while irrigation is off any later read of
            ' these boxes finds them empty rather than holding earlier entries.
            text_IrrigationVolume.Text = ""
            Text_NConcentration.Text = ""
            Text_SConcentration.Text = ""
            Text_KConcentration.Text = ""
            text_NEstimate.Text = ""
            text_SEstimate.Text = ""
            text_KEstimate.Text = ""

            text_IrrigationVolume.Enabled = False
            Text_NConcentration.Enabled = False
            Text_SConcentration.Enabled = False
            Text_KConcentration.Enabled = False
            text_NEstimate.Enabled = False
            text_SEstimate.Enabled = False
            text_KEstimate.Enabled = False
        End If

    End Sub
#End Region

End Class
