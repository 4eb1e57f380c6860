' Fills the paddock pick lists for a prelogged lab test, and enables or greys out input controls
' as combo selections change. LoadSugarPaddocks reads and writes through the shared _smDB context
' and m_labTestPreloggedUtil. It first settles on a paddock section, then lists the other paddocks
' of that section's farm in lbxPaddocks and the paddocks already linked to the test in
' lbxSelectedPaddocks. The enable helpers and SelectedIndexChanged handlers all follow one
' pattern: an enabled control gets a black label, and a disabled one gets a light grey label. Some
' handlers also reset or clear the values they disable. The TextChanged handlers fill estimate
' boxes from other text boxes.
Imports SoilMate.LabTest
Imports SoilMate.LabTest.LabTestProloggedUtil
Imports System.Data.SqlClient

Imports SoilMate.ExportData
Imports SoilMate.Main.ExcelHelper

Imports WABroadacre.linq.SoilMateDataContext
Imports SoilMate.Linq
Imports System.Data.Linq
Imports SoilMate.Linq.Utils
Imports Microsoft.Office.Interop
Imports C1.Win.C1FlexGrid

Partial Public Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

#Region "Events"
    ''' <summary>
    ''' Both list boxes are cleared first, so calling this again rebuilds them instead of appending
    ''' duplicates. li_selection holds the chosen PaddockSectionID, and 0 means none has been found
    ''' yet.
    ''' </summary>
    Private Sub LoadSugarPaddocks()
        lbxPaddocks.Items.Clear()
        lbxSelectedPaddocks.Items.Clear()
        Dim li_selection As Integer = 0
        With m_labTestPreloggedUtil.LabTestPrelogged

            ' These are the paddock IDs already linked to the current prelogged test. They are
            ' excluded from the available list and decide whether the selected list is filled.
            ' ToList returns a list, possibly empty, so the Nothing check below passes.
            Dim lst_LabTestProloggedPaddock As List(Of Integer) = (From x In _
                                              _smDB.LabTestPreloggedPaddocks Where _
                                              (x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID)).Select(Function(x As LabTestPreloggedPaddock) x.PaddockID).ToList


            If Not lst_LabTestProloggedPaddock Is Nothing Then
                ' The section held by the util takes priority over whatever the combo currently
                ' shows.
                If Not m_labTestPreloggedUtil.PaddockSection Is Nothing Then
                    li_selection = m_labTestPreloggedUtil.PaddockSection.ID
                Else
                    'first check if an item is selected
                    Dim oPaddockID = Combo_PaddockSection.SelectedValue
                    If Not oPaddockID Is Nothing Then
                        ' SelectedValue may be a plain Int32 or an indexable object. In the second
                        ' case the first column of that item is taken as the section ID.
                        If oPaddockID.GetType().Name = "Int32" Then
                            li_selection = oPaddockID
                        Else
                            li_selection = oPaddockID.item(0)
                        End If  'a value 0 means that the now default value parameter will be used
                    End If
                End If
            End If

            ' Fallback when no section was found: take the highest ManagementZoneID of m_paddock,
            ' then the first section in that zone. If the paddock has no zones, FirstOrDefault
            ' yields 0 and the later lookups may find nothing.
            If li_selection = 0 Then

                Dim li_managementzone As Integer = (From x In _
                                             _smDB.ManagementZones Where _
                                               (x.PaddockID = m_paddock.ID) Order By x.ManagementZoneID Descending Select x.ManagementZoneID).FirstOrDefault()

                li_selection = (From x In _
                                            _smDB.PaddockSections Where _
                                                             (x.ManagementZoneID = li_managementzone) _
                                    ).Select(Function(x) x.PaddockSectionID).FirstOrDefault()
            End If

            ' This is Nothing when no section matches li_selection. In that case the
            ' available-paddocks list is left empty.
            Dim l_paddockSection As PaddockSection = (From x In _
                                                _smDB.PaddockSections Where _
                                                                 (x.PaddockSectionID = li_selection) _
                                        ).Select(Function(x) x).FirstOrDefault()

            If Not l_paddockSection Is Nothing Then
                ' Candidates are paddocks on the same farm as the section's paddock, excluding
                ' that paddock itself and any already linked to the test. Distinct on the
                ' anonymous type compares both ID and name.
                Dim lst_Paddock = (From x In _
                                             _smDB.Paddocks Where _
                                             (x.FarmID = l_paddockSection.ManagementZone.Paddock.FarmID) And (x.PaddockID <> l_paddockSection.ManagementZone.PaddockID) And (Not lst_LabTestProloggedPaddock.Contains(x.PaddockID))).Select(Function(x As Paddock) New With {x.PaddockID, x.PaddockName}).Distinct().ToList()

                If Not lst_Paddock Is Nothing Then
                    If lst_Paddock.Count > 0 Then
                        For Each paddockItem In lst_Paddock
                            Dim vt As New ValueAndText(paddockItem.PaddockID, paddockItem.PaddockName)
                            lbxPaddocks.Items.Add(vt)
                        Next
                    End If
                End If
            End If


            ' The link table is queried again so that each paddock name can be read through the
            ' Paddock navigation property.
            If lst_LabTestProloggedPaddock.Count > 0 Then
                Dim lst_selectedPaddock = (From x In _
                                            _smDB.LabTestPreloggedPaddocks Where _
                                              (x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID)).Select(Function(x As LabTestPreloggedPaddock) New With {x.PaddockID, x.Paddock.PaddockName}).ToList


                If Not lst_selectedPaddock Is Nothing Then
                    For Each paddockItem In lst_selectedPaddock
                        Dim vt As New ValueAndText(paddockItem.PaddockID, paddockItem.PaddockName)
                        lbxSelectedPaddocks.Items.Add(vt)
                    Next
                End If
            End If


        End With
    End Sub


    ''' <summary>
    ''' enableAppRate, enableDryMassRating, enableHarvested and enableLegume only toggle Enabled and
    ''' the label colour. Unlike the combo handlers below, they leave the selected value untouched.
    ''' </summary>
    Private Sub enableAppRate(ByVal bMode As Boolean)

        If bMode Then
            lblAppRate.ForeColor = Color.Black
            Combo_MillByProductRate.Enabled = True
        Else
            lblAppRate.ForeColor = Color.LightGray
            Combo_MillByProductRate.Enabled = False
        End If
    End Sub
    Private Sub enableDryMassRating(ByVal bMode As Boolean)

        If bMode Then
            lblDryMassRating.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
        Else
            lblDryMassRating.ForeColor = Color.LightGray
            Combo_DryMassRating.Enabled = False
        End If
    End Sub

    Private Sub enableHarvested(ByVal bMode As Boolean)

        If bMode Then
            lblHarvested.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
        Else
            lblHarvested.ForeColor = Color.LightGray
            Combo_Harvested.Enabled = False
        End If
    End Sub
    Private Sub enableLegume(ByVal bMode As Boolean)

        If bMode Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
        Else
            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Disabling clears every irrigation text box before disabling it, so no stale values remain.
    ''' Clearing the concentration boxes fires their TextChanged handlers, but an empty string fails
    ''' IsNumeric, so the estimates are not recomputed.
    ''' </summary>
    Private Sub enableIrrigation(ByVal bMode As Boolean)

        If bMode Then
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
            lblVolume.ForeColor = Color.LightGray
            lblNConcentration.ForeColor = Color.LightGray
            lblSConcentration.ForeColor = Color.LightGray
            lblKConcentration.ForeColor = Color.LightGray
            lblNEstimate.ForeColor = Color.LightGray
            lblSEstimate.ForeColor = Color.LightGray
            lblKEstimate.ForeColor = Color.LightGray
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
    Private Sub Combo_CropClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_CropClass.SelectedIndexChanged
        ' SelectedItem(0) is the first column of the bound item, compared with the CROP_CLASS
        ' value. Only CROP_PLANT makes the plant type selectable.
        If Combo_CropClass.SelectedItem(0) = CROP_CLASS.CROP_PLANT Then
            Combo_PlantType.Enabled = True
            lblPlantType.ForeColor = Color.Black
        Else
            Combo_PlantType.Enabled = False
            lblPlantType.ForeColor = Color.LightGray
        End If
    End Sub

    Private Sub Combo_PlantType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_PlantType.SelectedIndexChanged
        ' A legume plant type unlocks three combos at once: legume crop, harvested and dry mass
        ' rating.
        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black

            Combo_Harvested.Enabled = True
            lblHarvested.ForeColor = Color.Black

            Combo_DryMassRating.Enabled = True
            lblDryMassRating.ForeColor = Color.Black
        Else
            ' The values are reset to 0 before the combos are disabled, so legume details picked
            ' earlier do not stay on a non-legume selection.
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
        ' Only a first-column value of 1 turns the irrigation inputs on. Any other value disables
        ' and clears them through enableIrrigation.
        If Combo_Irrigation.SelectedItem(0) = 1 Then
            enableIrrigation(True)
        Else
            enableIrrigation(False)
        End If
    End Sub


    Private Sub combo_millbyproduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_millbyproduct.SelectedIndexChanged

        ' Any non-zero mill by-product value enables the application rate. Choosing 0 resets the
        ' rate to 0 before disabling it.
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
        ' Estimate = concentration × volume. For example, 2.5 and 40 give 100. This runs only when
        ' the concentration changes, so editing the volume alone leaves the estimate as it was.
        ' Both IsNumeric checks run, because And does not short-circuit, but neither can throw.
        If (IsNumeric(Text_NConcentration.Text)) And IsNumeric(text_IrrigationVolume.Text) Then
            text_NEstimate.Text = CDbl(Text_NConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    Private Sub Text_SConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_SConcentration.TextChanged
        ' The same rule as the N estimate, applied to S: for example, 3 × 10 writes 30 into
        ' text_SEstimate.
        If (IsNumeric(Text_SConcentration.Text)) And IsNumeric(text_IrrigationVolume.Text) Then
            text_SEstimate.Text = CDbl(Text_SConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    Private Sub Text_KConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_KConcentration.TextChanged
        ' The same rule applied to K. A non-numeric entry in either box leaves text_KEstimate
        ' unchanged rather than clearing it.
        If (IsNumeric(Text_KConcentration.Text)) And IsNumeric(text_IrrigationVolume.Text) Then
            text_KEstimate.Text = CDbl(Text_KConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    Private Sub text_ABY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_ABY.TextChanged
        Dim dabyg As Double = 0  'Actual Biomass Yield
        Dim dadyg As Double = 0  'Actual Dry matter Yield
        Dim dadyp As Double = 0  'Actual Dry matter Yield percentage


        ' Empty or non-numeric input leaves Text_ADYP unchanged.
        If text_ABY.Text <> "" And IsNumeric(text_ABY.Text) Then
            dabyg = CDbl(text_ABY.Text)
            ' The entered value is scaled by 1.2. For example, 50 becomes 60.
            dadyp = dabyg * 1.2
            If dadyp <= 100 Then
                dadyg = dadyp * 1.4
            Else
                dadyg = 140 + (dadyp - 100)
            End If
            ' Only the scaled figure is written back, converted implicitly from Double to text.
            ' For example, an entry of 50 shows 60.
            Text_ADYP.Text = dadyp
        End If
    End Sub



#End Region


End Class
