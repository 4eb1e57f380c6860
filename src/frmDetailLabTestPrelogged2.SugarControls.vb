' Fills the paddock pick lists for a prelogged lab test and keeps the form's dependent inputs in
' step with the user's choices. LoadSugarPaddocks reads the paddocks already linked to the current
' test, works out the paddock section, and splits the farm's paddocks between an available list
' and a selected list. Each combo handler greys out or enables its dependent controls, and some
' also reset those controls to 0. The text handlers derive values from numeric input: each
' nutrient estimate is its concentration times the irrigation volume, and ADYP is scaled from ABY.
Imports System.Collections.Generic
Imports System.Linq


Imports SoilMate.Data
Imports SoilMate.Linq
Imports SoilMate.Linq.ModuleLinq

Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

#Region "Members and Properties"


#End Region


#Region "Private methods"
#Region "Methods to load combo boxes"

    ''' <summary>
    ''' Both list boxes are cleared first, so calling this again rebuilds them rather than adding
    ''' duplicates. Paddocks already linked to the current prelogged test are excluded from the
    ''' available list and shown only in the selected list.
    ''' </summary>
    Private Sub LoadSugarPaddocks()

        lbxPaddocks.Items.Clear()
        lbxSelectedPaddocks.Items.Clear()

        Dim selectedSection As Integer = 0

        ' The query is deferred and is never Nothing, so the block below runs whenever this method
        ' runs.
        Dim currentSelectedPaddockIDs = From x In _smDB.LabTestPreloggedPaddocks Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID Select x.PaddockID

        If currentSelectedPaddockIDs IsNot Nothing Then
            ' Materialised as a list so it can be used with Contains inside the paddock query
            ' below.
            Dim vals As List(Of Integer) = (From x In _smDB.LabTestPreloggedPaddocks Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID Select x.PaddockID).ToList

            ' A section held on the util object takes priority over whatever the section combo
            ' currently shows.
            If m_labTestPreloggedUtil.PaddockSection IsNot Nothing Then
                selectedSection = m_labTestPreloggedUtil.PaddockSection.ID
            Else

                ' SelectedValue is read late-bound. It may be a plain Int32 (for example 7, used
                ' directly) or a row-like object whose first item holds the ID.
                Dim val As Object = combo_PaddockSection.SelectedValue
                If val IsNot Nothing Then
                    If val.GetType.Name = "Int32" Then
                        selectedSection = val
                    Else
                        selectedSection = val.item(0)
                    End If
                End If
            End If

            ' If no section matches, paddockSection is Nothing and the available list stays empty,
            ' though the selected list is still filled below.
            Dim paddockSection = (From x In _smDB.PaddockSections Where x.PaddockSectionID = selectedSection Select x).FirstOrDefault
            If paddockSection IsNot Nothing Then
                ' The available paddocks are on the same farm as the section's paddock, excluding
                ' the section's own paddock and any already linked to this test.
                Dim paddockIDs = (From x In _smDB.Paddocks Where x.FarmID = paddockSection.ManagementZone.Paddock.FarmID And _
                                  x.PaddockID <> paddockSection.ManagementZone.PaddockID And _
                                  Not vals.Contains(x.PaddockID) _
                                  Select New With {x.PaddockID, x.PaddockName}).Distinct.ToList
                If paddockIDs.Count > 0 Then
                    For Each obj In paddockIDs
                        ' Each list entry pairs the paddock ID with its display name, so callers
                        ' can read back IDs from either list box.
                        Dim vat As ValueAndText = New ValueAndText(obj.PaddockID, obj.PaddockName)
                        lbxPaddocks.Items.Add(vat)
                    Next
                End If
            End If

            ' The selected list is filled from the same link table as vals, and names are taken
            ' through each link's Paddock.
            If vals.Count > 0 Then
                Dim selectedPaddocks = (From x In _smDB.LabTestPreloggedPaddocks Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID _
                                        Select New With {x.PaddockID, x.Paddock.PaddockName}).ToList
                For Each obj In selectedPaddocks
                    Dim vat As New ValueAndText(obj.PaddockID, obj.PaddockName)
                    lbxSelectedPaddocks.Items.Add(vat)
                Next
            End If
        End If
    End Sub

#End Region

#Region "enable and disable combo boxes related to testing"

    ''' <summary>
    ''' Each enable helper keeps the same convention: a black label means its control is enabled,
    ''' and a light grey label means it is disabled.
    ''' </summary>
    Private Sub enableAppRate(ByVal bMode As Boolean)
        If bMode = True Then
            lblAppRate.ForeColor = Color.Black
            Combo_MillByProductRate.Enabled = True
        Else
            lblAppRate.ForeColor = Color.LightGray
            Combo_MillByProductRate.Enabled = False
        End If
    End Sub


    Private Sub enableDryMassRating(ByVal bMode As Boolean)
        If bMode = True Then
            lblDryMassRating.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
        Else
            lblDryMassRating.ForeColor = Color.LightGray
            Combo_DryMassRating.Enabled = False
        End If
    End Sub

    Private Sub enableHarvested(ByVal bMode As Boolean)
        If bMode = True Then
            lblHarvested.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
        Else
            lblHarvested.ForeColor = Color.LightGray
            Combo_Harvested.Enabled = False
        End If
    End Sub

    Private Sub enableLegume(ByVal bMode As Boolean)
        If bMode = True Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
        Else
            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Turning irrigation on enables the volume, concentration and estimate boxes together. Turning
    ''' it off greys them out, clears their text and disables them.
    ''' </summary>
    Private Sub enableIrrigation(ByVal bMode As Boolean)
        If bMode = True Then    'irrigation active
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
        Else                    'irrigation NONE
            '-- set colors
            lblVolume.ForeColor = Color.LightGray
            lblNConcentration.ForeColor = Color.LightGray
            lblSConcentration.ForeColor = Color.LightGray
            lblKConcentration.ForeColor = Color.LightGray
            lblNEstimate.ForeColor = Color.LightGray
            lblSEstimate.ForeColor = Color.LightGray
            lblKEstimate.ForeColor = Color.LightGray
            '-- clear fields
            text_IrrigationVolume.Text = ""
            Text_NConcentration.Text = ""
            Text_SConcentration.Text = ""
            Text_KConcentration.Text = ""
            text_NEstimate.Text = ""
            text_SEstimate.Text = ""
            text_KEstimate.Text = ""
            '-- set the enables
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
#End Region

    Private Sub Combo_CropClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_CropClass.SelectedIndexChanged
        ' SelectedItem(0) is the first column of the selected row. Only the plant crop class
        ' enables the plant type combo.
        If (Combo_CropClass.SelectedItem(0) = CROP_CLASS.CROP_PLANT) Then
            Combo_PlantType.Enabled = True
            lblPlantType.ForeColor = Color.Black
        Else
            Combo_PlantType.Enabled = False
            lblPlantType.ForeColor = Color.LightGray
        End If

    End Sub


    Private Sub Combo_PlantType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_PlantType.SelectedIndexChanged
        ' A legume plant type enables the legume, harvested and dry mass rating inputs as a group.
        If (Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume) Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
            lblHarvested.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
            lblDryMassRating.ForeColor = Color.Black
        Else
            ' For any other plant type, the three combos are reset to value 0 before being
            ' disabled, so the hidden inputs don't keep earlier legume choices.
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
        ' Only a first-column value of 1 turns irrigation on. Any other value disables the
        ' irrigation fields and clears them.
        If (Combo_Irrigation.SelectedItem(0) = 1) Then
            enableIrrigation(True)
        Else
            enableIrrigation(False)
        End If
    End Sub

    Private Sub combo_millbyproduct_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_millbyproduct.SelectedIndexChanged
        ' Any non-zero by-product enables the application rate. Zero resets the rate combo to 0
        ' and disables it.
        If (combo_millbyproduct.SelectedItem(0) <> 0) Then
            Combo_MillByProductRate.Enabled = True
            lblAppRate.ForeColor = Color.Black
        Else
            Combo_MillByProductRate.SelectedValue = 0
            Combo_MillByProductRate.Enabled = False
            lblAppRate.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Estimate = concentration × irrigation volume, for example 2.5 × 40 = 100. It runs only when
    ''' this concentration box changes. If either box is not numeric, the estimate is left as it
    ''' was.
    ''' </summary>
    Private Sub Text_NConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_NConcentration.TextChanged
        'auto calculate N estimate
        If (IsNumeric(Text_NConcentration.Text) And IsNumeric(text_IrrigationVolume.Text)) Then
            text_NEstimate.Text = CStr(CDbl(Text_NConcentration.Text) * CDbl(text_IrrigationVolume.Text))
        End If
    End Sub

    ''' <summary>
    ''' Same rule for S: for example, a concentration of 0.5 with a volume of 30 gives 15.
    ''' </summary>
    Private Sub Text_SConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_SConcentration.TextChanged
        'auto calculate S estimate
        If (IsNumeric(Text_SConcentration.Text) And IsNumeric(text_IrrigationVolume.Text)) Then
            text_SEstimate.Text = CStr(CDbl(Text_SConcentration.Text) * CDbl(text_IrrigationVolume.Text))
        End If
    End Sub

    ''' <summary>
    ''' Same rule for K. Editing the irrigation volume alone does not recompute any of the three
    ''' estimates.
    ''' </summary>
    Private Sub Text_KConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_KConcentration.TextChanged
        'auto calculate K estimate
        If (IsNumeric(Text_KConcentration.Text) And IsNumeric(text_IrrigationVolume.Text)) Then
            text_KEstimate.Text = CStr(CDbl(Text_KConcentration.Text) * CDbl(text_IrrigationVolume.Text))
        End If
    End Sub

    ''' <summary>
    ''' ADYP = ABY × 1.2, so an ABY of 50 gives an ADYP of 60. An empty or non-numeric ABY leaves
    ''' Text_ADYP unchanged.
    ''' </summary>
    Private Sub text_ABY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_ABY.TextChanged
        Dim AYP As Double = 0
        Dim AVL As Double = 0
        Dim ADYP As Double = 0

        If text_ABY.Text <> "" And IsNumeric(text_ABY.Text) Then
            AYP = CDbl(text_ABY.Text)
            ADYP = AYP * 1.2
            ' AVL grows at 1.4 per unit of ADYP up to 100, then at 1 per unit beyond that. For
            ' example, ADYP 80 gives 112, and ADYP 120 gives 140 + 20 = 160.
            If ADYP <= 100 Then
                AVL = ADYP * 1.4
            Else
                AVL = 140 + (ADYP - 100)
            End If

            ' Only ADYP is written back to the form. AVL stays local to this handler.
            Text_ADYP.Text = CStr(ADYP)
        End If
    End Sub


End Class
