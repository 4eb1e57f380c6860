' Loads one soil-test recommendation into the form's controls and writes the edited target yields
' back to the grain recommendation record. displayDetail reads m_localRecommendationSoilMate and
' m_localRecommendationEvaluation to fill dates, targets, comment boxes, combos, grids and enabled
' states. It calls loadGrowthStages first so that the growth-stage combo has items to match
' against. resetTargetVariance derives the low and high yield boxes from the target yield and a
' variance percentage. recalcWAPKS reads those three boxes, saves them to the matching
' RecommendationWBAcreGrain row, and then recalculates the first scenario model of that kind.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Spell
Imports C1.Win.C1InputPanel
Imports System.Runtime.InteropServices
Imports SoilMate.Data.DataUtil
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports C1.Win.C1TrueDBGrid
Imports C1.Win
Imports WABroadacre.linq
Imports SoilMate.linq
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient

Imports SoilMate.Data
Partial Public Class frmEvalModelSMNPlanNGrain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the three yield boxes onto the RecommendationWBAcreGrain row whose
    ''' RecommendationSoilMateID matches the current recommendation and saves it. It then
    ''' recalculates the WA grain evaluation model of the first scenario, among indexes 1 to 5, that
    ''' has one. If no row matches, nothing is saved or recalculated. Errors outside the scenario
    ''' loop end in a message box rather than propagating.
    ''' </summary>
    Private Sub recalcWAPKS()
        Try
            ' A fresh data context is created on each call, so SubmitChanges sends only the
            ' changes tracked on this call.
            Dim psdb As New WABroadacre.linq.WABroadacre_linqDataContext(g_connectionString)
            Dim recWAPKS As WABroadacre.linq.RecommendationWBAcreGrain
            Dim temp = From x In psdb.RecommendationWBAcreGrains _
                       Where x.RecommendationSoilMateID = Me.m_localRecommendationSoilMate.RecommendationSoilMateID _
                       Select x

            ' If several rows share the ID, only the first returned is updated. If none match, the
            ' result is Nothing and the whole block is skipped.
            recWAPKS = temp.FirstOrDefault
            If recWAPKS Is Nothing = False Then
                With recWAPKS
                    ' CDec throws on blank or non-numeric text. The outer Catch then reports it
                    ' before SubmitChanges, so none of the three yields is saved.
                    .TargetYield = CDec(Me.text_TargetYield.Text)
                    .TargetYieldLow = CDec(Me.text_TargetYieldLow.Text)
                    .TargetYieldHigh = CDec(Me.text_TargetYieldHigh.Text)
                End With
                psdb.SubmitChanges()

                ' Built from scenario 1 before the loop and replaced inside it when a scenario
                ' holds the model. The yields are already saved at this point, so if Item(1)
                ' throws here, the outer Catch reports it without undoing the save.
                Dim tmpEvalModelWAPKS As SoilMate.EvaluationModel.EvaluationModelWABAcreGrain = New SoilMate.EvaluationModel.EvaluationModelWABAcreGrain(Me.m_localRecommendationEvaluation.Item(1))
                ' The inner Catch swallows any error for one index, such as a missing scenario or
                ' a failed load, and the loop moves on to the next index.
                For i As Integer = 1 To 5
                    Try
                        Dim s As SoilMate.Recommendation.localRecommendationEvaluationScenario = Me.m_localRecommendationEvaluation.Item(i)

                        If s.localRecommendationEvaluation.Evaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_WABAcreGrain) = True Then

                            tmpEvalModelWAPKS = CType(s.loadEvaluationModel(SoilMate.Recommendation.EvalModels.SoilMate_WABAcreGrain), SoilMate.EvaluationModel.EvaluationModelWABAcreGrain)
                            ' If calculateModel throws, updateAnalyte is skipped for this scenario
                            ' and the loop continues with the next index, because Exit For is
                            ' never reached.
                            tmpEvalModelWAPKS.calculateModel()
                            tmpEvalModelWAPKS.updateAnalyte(Recommendation.AnalyteUpdateModes.Update)

                            ' Stops after the first scenario that has the model, so later
                            ' scenarios are not recalculated.
                            Exit For
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If

            psdb = Nothing

        Catch ex As Exception
            MsgBox("The grain recommendation could not be updated: " & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Target Yield")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the low and high yield boxes to the target yield minus and plus the variance percentage
    ''' of it. Non-numeric variance text is rejected and cleared.
    ''' </summary>
    Private Sub resetTargetVariance()
        If IsNumeric(Me.text_YieldVariance.Text) Then
            Dim tmp As Double = 0.0

            tmp = CDbl(Me.text_YieldVariance.Text) / 100.0
            ' Rounding the fraction to two decimals keeps whole percents only. For example, 15
            ' gives 0.15, and 12.7 gives 0.127, which rounds to 0.13.
            tmp = Math.Round(tmp, 2)
            ' If the target yield is not numeric, the low and high boxes keep their current text.
            If IsNumeric(Me.text_TargetYield.Text) Then
                ' Example: target 2.5 with variance 15 gives low 2.5 − 0.375 = 2.125 and high
                ' 2.875. CStr writes the double result with no further rounding.
                Me.text_TargetYieldLow.Text = CStr(CDbl(Me.text_TargetYield.Text) - CDbl(Me.text_TargetYield.Text) * tmp)
                Me.text_TargetYieldHigh.Text = CStr(CDbl(Me.text_TargetYield.Text) + CDbl(Me.text_TargetYield.Text) * tmp)
            End If
        Else
            ' A blank variance is cleared silently. Any other non-numeric text triggers the
            ' warning first, and both cases leave the variance box empty.
            If Me.text_YieldVariance.Text <> "" Then
                MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Yield Variance")
            End If
            Me.text_YieldVariance.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills every detail control from the loaded recommendation and evaluation. It sets which
    ''' inputs are enabled for the crop and the in-crop N setting, and splits the stored Comments
    ''' text into one section per sample depth.
    ''' </summary>
    Private Sub displayDetail()
        Me.TabControl_Main.SelectedTabIndex = 0
        ' Must run before the growth-stage selection loop further down, because it clears and
        ' refills the items that loop searches.
        Me.loadGrowthStages()
        SetControlDate(Me.date_SampleDate, m_localRecommendationSoilMate.SampleDate, Now.Date)
        SetControlDate(Me.date_PlantingDate, m_localRecommendationSoilMate.PlantingDate, Nothing)
        SetControlDate(Me.date_HarvestDate, m_localRecommendationSoilMate.HarvestDate, Nothing)
        validateDates()
        Me.text_SampleDepthFrom.Text = CStr(m_localRecommendationSoilMate.SampleDepthFrom)
        Me.text_SampleDepthTo.Text = CStr(m_localRecommendationSoilMate.SampleDepthTo)
        ' If(..., "") shows an empty box when BulkDensity is Nothing.
        Me.text_BulkDensity.Text = If(m_localRecommendationSoilMate.BulkDensity, "")
        Me.text_TargetYield.Text = CStr(m_localRecommendationSoilMate.TargetYield)
        Me.text_TargetProtein.Text = CStr(m_localRecommendationSoilMate.TargetProtein)
        If m_localRecommendationSoilMate.InCropN Is Nothing Then
            Me.chkInCropN.Checked = False
        Else
            Me.chkInCropN.Checked = CBool(m_localRecommendationSoilMate.InCropN)
        End If

        ' Harvest index and growth stage are editable only while in-crop N is checked. A Nothing
        ' InCropN was mapped to unchecked above.
        If chkInCropN.Checked = True Then
            Me.text_HarvestIndex.Enabled = True
            Me.combo_growthStage.Enabled = True
        Else
            Me.text_HarvestIndex.Enabled = False
            Me.combo_growthStage.Enabled = False
        End If
        Me.text_TargetYieldLow.Text = CStr(m_localRecommendationSoilMate.TargetYieldLow)
        ' text_KRateModel shows TargetProteinLow and is enabled or disabled together with the
        ' other protein boxes below.
        Me.text_KRateModel.Text = CStr(m_localRecommendationSoilMate.TargetProteinLow)
        Me.text_TargetYieldHigh.Text = CStr(m_localRecommendationSoilMate.TargetYieldHigh)
        Me.text_TargetProteinHigh.Text = CStr(m_localRecommendationSoilMate.TargetProteinHigh)

        ' A missing or zero depth weighting is shown as 1. The associated-depth grid rows below
        ' apply the same rule.
        If m_localRecommendationSoilMate.DepthWeighting = 0 Or m_localRecommendationSoilMate.DepthWeighting Is Nothing Then
            Me.text_DepthWeighting.Text = "1"
        Else
            Me.text_DepthWeighting.Text = CStr(m_localRecommendationSoilMate.DepthWeighting)
        End If
        ' For either canola crop ID, the protein inputs are disabled and the oil inputs enabled;
        ' every other crop gets the reverse. Oil values are written only when present, so a
        ' Nothing oil value leaves the box's existing text.
        If Me.m_localRecommendationEvaluation.Evaluation.CropID = GRAIN_CROP_TYPE.Canola Or Me.m_localRecommendationEvaluation.Evaluation.CropID = GRAIN_CROP_TYPE.WACanola Then
            Me.label_TargetProtein.ForeColor = Color.Gray
            Me.text_KRateModel.Enabled = False
            Me.text_TargetProtein.Enabled = False
            Me.text_TargetProteinHigh.Enabled = False
            Me.Label8.ForeColor = Color.Black
            Me.text_TargetOilLow.Enabled = True
            Me.text_TargetOil.Enabled = True
            Me.text_TargetOilHigh.Enabled = True

            If m_localRecommendationSoilMate.targetOilLow Is Nothing = False Then
                Me.text_TargetOilLow.Text = CStr(m_localRecommendationSoilMate.targetOilLow)
            End If

            If m_localRecommendationSoilMate.targetOil Is Nothing = False Then
                Me.text_TargetOil.Text = CStr(m_localRecommendationSoilMate.targetOil)
            End If

            If m_localRecommendationSoilMate.targetOilHigh Is Nothing = False Then
                Me.text_TargetOilHigh.Text = CStr(m_localRecommendationSoilMate.targetOilHigh)
            End If
        Else
            Me.label_TargetProtein.ForeColor = Color.Black
            Me.text_KRateModel.Enabled = True
            Me.text_TargetProtein.Enabled = True
            Me.text_TargetProteinHigh.Enabled = True
            Me.Label8.ForeColor = Color.Gray
            Me.text_TargetOilLow.Enabled = False
            Me.text_TargetOil.Enabled = False
            Me.text_TargetOilHigh.Enabled = False
        End If

        ' This warning appears every time displayDetail runs while getOCPcnt returns Nothing.
        If m_evaluationModelSMNPlanNGrain.getOCPcnt Is Nothing Then
            MsgBox("WARNING: OC% is not reported in the laboratory test result.  " & _
                "Please enter your best estimate of OC% from your local experience in the Non-Tested OC cell.", _
                            MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OrganicCarbon Alert")
        End If

        Dim j As Integer = 0
        ' c, d, g, i1 and i2 hold the start offsets of the five depth comment sections, and i3 to
        ' i7 hold their lengths. Zero means the header was not found or the length is not yet
        ' known.
        Dim c, d, g, i1, i2, i3, i4, i5, i6, i7 As Integer
        c = 0
        d = 0
        g = 0
        i1 = 0
        i2 = 0
        i3 = 0
        i4 = 0
        i5 = 0
        i6 = 0
        i7 = 0
        Me.displayDetailLocation()
        ' The loaded values are also kept in form fields as strings, converted by convString with
        ' an empty-string default.
        Me.m_tmpHI = convString(m_localRecommendationSoilMate.HarvestIndexAvg, "")
        Me.m_tmpNTE = convString(m_localRecommendationSoilMate.OverrideNTransferEfficiency, "")
        Me.m_tmpNTELow = convString(m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow, "")
        Me.m_tmpNTEHigh = convString(m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh, "")
        If Me.combo_growthStage.Items.Count > 0 Then
            Dim t As Object
            For Each t In Me.combo_growthStage.Items
                ' The item value is read late-bound. The first item equal to ZaddocksDays is
                ' selected, and with no match the selection is left unchanged.
                If t.value = Me.m_localRecommendationSoilMate.ZaddocksDays Then
                    Me.combo_growthStage.SelectedItem = t
                    Exit For
                End If
            Next
        End If
        Dim tmpCollectionDepth As String = ""
        ' This header text must match the Comments text exactly, including how CStr formats the
        ' depths, or the section is not found.
        tmpCollectionDepth = "Comments for depth " & CStr(m_localRecommendationSoilMate.SampleDepthFrom) & " to " & CStr(m_localRecommendationSoilMate.SampleDepthTo)
        Me.lblDepth1.Text = tmpCollectionDepth


        If Not m_localRecommendationSoilMate.Comments Is Nothing Then
            If m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") <> -1 Then
                ' Example: header "Comments for depth 0 to 10" has 26 characters. At index 0 its
                ' "]" is at 27, so c = 0 + 26 + 3 = 29, and the section text is later read from
                ' index 30.
                c = (m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") + tmpCollectionDepth.Length + 3)
            End If
        End If
        ' j starts at the grid's fixed row count. The Select Case below maps j = 1 to 4 onto
        ' comment boxes 2 to 5, which relies on exactly one fixed row. Associated depths beyond
        ' the fourth get grid values but no comment box.
        j = Me.grid_AssociatedProfile.Rows.Fixed
        Me.grid_AssociatedProfile.Rows.Count = j + m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Count
        Dim x As SoilMate.Recommendation.localRecommendationSoilMateAssociated
        Dim xr As C1.Win.C1FlexGrid.Row
        For Each x In m_localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection
            xr = Me.grid_AssociatedProfile.Rows(j)
            ' UserData keeps the associated object attached to its grid row.
            xr.UserData = x
            xr.Item("BarCode") = x.Barcode
            xr.Item("SampleDepthFrom") = x.SampleDepthFrom
            xr.Item("SampleDepthTo") = x.SampleDepthTo
            xr.Item("BulkDensity") = x.BulkDensity

            If x.DepthWeighting = 0 Or x.DepthWeighting Is Nothing Then
                xr.Item("DepthWeighting") = 1
            Else
                xr.Item("depthWeighting") = x.DepthWeighting
            End If

            tmpCollectionDepth = "Comments for depth " & CStr(x.SampleDepthFrom) & " to " & CStr(x.SampleDepthTo)
            ' Each case records its own section start and sets the previous section's length. That
            ' length runs to this header, or to the end of Comments if this header is absent. Each
            ' case also provisionally sets its own length to the end of Comments, which the next
            ' case overwrites if one exists.
            Select Case j
                Case 1
                    Me.lblDepth2.Text = tmpCollectionDepth
                    Me.lblDepth2.Visible = True
                    Me.text_comments2.Visible = True

                    If Not m_localRecommendationSoilMate.Comments Is Nothing Then
                        If Me.m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") <> -1 Then
                            d = (m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") + tmpCollectionDepth.Length + 3)
                            i3 = m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") - c
                        Else
                            i3 = m_localRecommendationSoilMate.Comments.Length - c
                        End If
                    End If
                    If d <> 0 Then
                        i4 = m_localRecommendationSoilMate.Comments.Length - d
                    End If

                Case 2
                    Me.lblDepth3.Text = tmpCollectionDepth
                    Me.lblDepth3.Visible = True
                    Me.text_comments3.Visible = True
                    If Not m_localRecommendationSoilMate.Comments Is Nothing Then
                        If Me.m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") <> -1 Then
                            g = (m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") + tmpCollectionDepth.Length + 3)
                            i4 = m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") - d
                        Else
                            i4 = m_localRecommendationSoilMate.Comments.Length - d
                        End If
                    End If
                    If g <> 0 Then
                        i5 = (m_localRecommendationSoilMate.Comments.Length - g)
                    End If
                Case 3
                    Me.lblDepth4.Text = tmpCollectionDepth
                    Me.lblDepth4.Visible = True
                    Me.text_comments4.Visible = True

                    If Not m_localRecommendationSoilMate.Comments Is Nothing Then
                        If Me.m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") <> -1 Then
                            i1 = (m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") + tmpCollectionDepth.Length + 3)
                            i5 = m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") - g
                        Else
                            i5 = m_localRecommendationSoilMate.Comments.Length - g
                        End If
                    End If
                    If i1 <> 0 Then
                        i6 = (m_localRecommendationSoilMate.Comments.Length - i1)
                    End If
                Case 4
                    Me.lblDepth5.Text = tmpCollectionDepth
                    Me.lblDepth5.Visible = True
                    Me.text_Comments5.Visible = True

                    If Not m_localRecommendationSoilMate.Comments Is Nothing Then
                        If Me.m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") <> -1 Then
                            i2 = (m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") + tmpCollectionDepth.Length + 3)
                            i6 = m_localRecommendationSoilMate.Comments.IndexOf("[" & tmpCollectionDepth & "]") - i1

                        Else
                            i6 = m_localRecommendationSoilMate.Comments.Length - i1
                        End If
                    End If
                    If i2 <> 0 Then
                        i7 = (m_localRecommendationSoilMate.Comments.Length - i2)
                    End If
            End Select
            j = j + 1
        Next

        ' Substring(start + 1, length − 1) ends at start + length, just before the next "[", or at
        ' the end of Comments for the last section. Example: c = 29 with the next header at 60
        ' gives i3 = 31 and Substring(30, 30), covering indexes 30 to 59. A length of 1 or less
        ' leaves the box unchanged.
        If c <> 0 Then
            If i3 > 1 Then
                Me.text_comments.Text = Trim(m_localRecommendationSoilMate.Comments.Substring(c + 1, i3 - 1))
            End If
        End If
        If d <> 0 Then
            If i4 > 1 Then
                Me.text_comments2.Text = Trim(m_localRecommendationSoilMate.Comments.Substring(d + 1, i4 - 1))
            End If
        End If
        If g <> 0 Then
            If i5 > 1 Then
                Me.text_comments3.Text = Trim(m_localRecommendationSoilMate.Comments.Substring(g + 1, i5 - 1))
            End If
        End If
        If i1 <> 0 Then
            If i6 > 1 Then
                Me.text_comments4.Text = Trim(m_localRecommendationSoilMate.Comments.Substring(i1 + 1, i6 - 1))
            End If
        End If
        If i2 <> 0 Then
            If i7 > 1 Then
                Me.text_Comments5.Text = Trim(m_localRecommendationSoilMate.Comments.Substring(i2 + 1, i7 - 1))
            End If
        End If
        ' Loads the three past-crop combos and four manure type and application pairs, each
        ' preselecting the stored ID. The manure rates are written blank when Nothing.
        Me.LoadCombo(combo_PUm1PastPaddockCropID, "Ref_PastPaddockCrop", Me.m_localRecommendationSoilMate.PUm1PastPaddockCropID)
        Me.LoadCombo(combo_PUm2PastPaddockCropID, "Ref_PastPaddockCrop", Me.m_localRecommendationSoilMate.PUm2PastPaddockCropID)
        Me.LoadCombo(combo_PUm3PastPaddockCropID, "Ref_PastPaddockCrop", Me.m_localRecommendationSoilMate.PUm3PastPaddockCropID)
        Me.LoadCombo(combo_PUm1ManureTypeID, "Ref_ManureType", Me.m_localRecommendationSoilMate.PUm1ManureTypeID)
        Me.LoadCombo(combo_PUm1ManureApplicationID, "Ref_ManureApplication", Me.m_localRecommendationSoilMate.PUm1ManureApplicationID)
        Me.text_PUm1ManureRate.Text = If(m_localRecommendationSoilMate.PUm1ManureRate, "")
        Me.LoadCombo(combo_PUm2ManureTypeID, "Ref_ManureType", Me.m_localRecommendationSoilMate.PUm2ManureTypeID)
        Me.LoadCombo(combo_PUm2ManureApplicationID, "Ref_ManureApplication", Me.m_localRecommendationSoilMate.PUm2ManureApplicationID)
        Me.text_PUm2ManureRate.Text = If(m_localRecommendationSoilMate.PUm2ManureRate, "")
        Me.LoadCombo(combo_PUm3ManureTypeID, "Ref_ManureType", Me.m_localRecommendationSoilMate.PUm3ManureTypeID)
        Me.LoadCombo(combo_PUm3ManureApplicationID, "Ref_ManureApplication", Me.m_localRecommendationSoilMate.PUm3ManureApplicationID)
        Me.text_PUm3ManureRate.Text = If(m_localRecommendationSoilMate.PUm3ManureRate, "")
        Me.LoadCombo(combo_PUm4ManureTypeID, "Ref_ManureType", Me.m_localRecommendationSoilMate.PUm4ManureTypeID)
        Me.LoadCombo(combo_PUm4ManureApplicationID, "Ref_ManureApplication", Me.m_localRecommendationSoilMate.PUm4ManureApplicationID)
        Me.text_PUm4ManureRate.Text = If(m_localRecommendationSoilMate.PUm4ManureRate, "")
        If m_localRecommendationSoilMate.NonTestedOrganicC Is Nothing = False Then
            Me.text_NonTestedOrganicC.Text = m_localRecommendationSoilMate.NonTestedOrganicC.Value.ToString
        Else
            Me.text_NonTestedOrganicC.Text = ""
        End If
        ' An override is shown only when it is present and non-zero. The low and high boxes fall
        ' back to the main box's text when their own value is zero or missing.
        If m_localRecommendationSoilMate.OverrideNTransferEfficiency <> 0 And Not m_localRecommendationSoilMate.OverrideNTransferEfficiency Is Nothing Then
            Me.text_OverrideNTransferEfficiency.Text = m_localRecommendationSoilMate.OverrideNTransferEfficiency.Value.ToString
        Else
            Me.text_OverrideNTransferEfficiency.Text = ""
        End If
        If m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow <> 0 And Not m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow Is Nothing Then
            Me.text_OverrideNTransferEfficiencyLow.Text = m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow.Value.ToString
        Else
            Me.text_OverrideNTransferEfficiencyLow.Text = Me.text_OverrideNTransferEfficiency.Text
        End If
        If m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh <> 0 And Not m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh Is Nothing Then
            Me.text_OverrideNTransferEfficiencyHigh.Text = m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh.Value.ToString
        Else
            Me.text_OverrideNTransferEfficiencyHigh.Text = Me.text_OverrideNTransferEfficiency.Text
        End If
        If Me.m_localRecommendationSoilMate.SoilTextureID Is Nothing = False Then
            ' Appending "" turns a Nothing lookup result into an empty string.
            Me.text_SoilTexture.Text = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", Me.m_localRecommendationSoilMate.SoilTextureID.Value) & ""

        Else
            Me.text_SoilTexture.Text = ""
        End If

        ' displayEvalModelProperties receives the inverse of the in-crop N checkbox.
        If chkInCropN.Checked = True Then
            displayEvalModelProperties(False)
        Else
            displayEvalModelProperties(True)
        End If

        m_localRecommendationSoilMate.displayLabResults(Me.grid_LabResults)

        ' Default nitrogen efficiencies are shown only when no override transfer efficiency is
        ' stored, with a Nothing InCropN passed as False.
        If Me.m_localRecommendationSoilMate.OverrideNTransferEfficiency Is Nothing Then
            If Me.m_localRecommendationSoilMate.InCropN Is Nothing Then
                displayNitrogenEfficienciesDefault(False)
            Else
                displayNitrogenEfficienciesDefault(CBool(Me.m_localRecommendationSoilMate.InCropN))
            End If
        End If

        ' The evaluation group is hidden whenever surfaceSampleOnly returns True.
        If surfaceSampleOnly() = False Then
            Me.group_Evaluation.Visible = True
        Else
            Me.group_Evaluation.Visible = False
        End If
        ' A zero or missing harvest index shows as a blank box.
        If m_localRecommendationSoilMate.HarvestIndexAvg <> 0 And Not m_localRecommendationSoilMate.HarvestIndexAvg Is Nothing Then
            Me.text_HarvestIndex.Text = CStr(m_localRecommendationSoilMate.HarvestIndexAvg)
        Else
            Me.text_HarvestIndex.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Clears the growth-stage combo and refills it only when the evaluation's CropTypeID has a
    ''' value. Otherwise the combo stays empty, and displayDetail selects no growth stage.
    ''' </summary>
    Private Sub loadGrowthStages()
        Me.combo_growthStage.Items.Clear()

        Dim g As System.Nullable(Of Integer)
        g = m_localRecommendationEvaluation.Evaluation.CropTypeID
        If g.HasValue Then
            SoilMate.Data.GrainN.populateGrowthStage(Me.combo_growthStage, g.Value)
        End If

    End Sub

End Class
