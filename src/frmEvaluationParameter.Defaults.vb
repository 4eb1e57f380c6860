' This partial form fills default values on the evaluation parameter screen and keeps dependent
' controls in step. populateDefaults asks the user to confirm and loads the current evaluation. It
' then fills the grain or cotton target boxes through m_labTestPreloggedUtil and writes default
' bulk densities onto the prelogged lab test and up to three of its children. Event handlers react
' to edits: the region combo shows example locations, cotton variance and yield edits call
' resetTargetVarianceCotton, preplant N sets the postplant share, and growth stage sets uptake
' efficiency for the grain model.
Imports SoilMate.LabTest
Imports SoilMate.Data

Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these enums numbers its members explicitly from 1, so none of them has the value 0.
    ''' </summary>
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


    Public Enum LEGUMES
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum


    ''' <summary>
    ''' Chooses which set of target boxes populateDefaults fills; the members take the implicit
    ''' values 0 and 1.
    ''' </summary>
    Private Enum Models
        Grain
        Cotton
    End Enum

    ''' <summary>
    ''' Model decides which boxes are filled, but the warning text follows m_evalModelID, so for any
    ''' other model ID the prompt shown is empty.
    ''' </summary>
    Private Sub populateDefaults(ByVal Model As Models)

        Dim warning = ""
        Select Case m_evalModelID
            Case Recommendation.EvalModels.SoilMate_NPlanNGrain
                warning = "WARNING!" + vbCrLf + "Proceeding will overwrite data entered for bulk densities, yields, proteins." + vbCrLf + "OK to proceed?"
            Case Recommendation.EvalModels.SoilMate_NPlanNCotton
                warning = "WARNING!" + vbCrLf + "Proceeding will overwrite data entered for bulk densities and yields." + vbCrLf + "OK to proceed?"
        End Select
        Dim yield As Decimal


        '********************************************************************************************
        'Populate Yield and protein
        '********************************************************************************************
        If MsgBox(warning, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Defaults") = vbCancel Then Exit Sub
        ' Reached only after the user picks OK; Cancel returns before any control or lab test
        ' value is touched.
        Dim lowTargetProtein As Decimal = 0
        Dim highTargetProtein As Decimal = 0
        Dim lowTargetYield As Decimal = 0
        Dim highTargetYield As Decimal = 0

        Dim yieldStartProtein As Decimal
        Dim bulkDensity0 As Decimal
        Dim bulkDensity1 As Decimal
        Dim bulkDensity2 As Decimal
        Dim bulkDensity3 As Decimal

        ' The evaluation is loaded from m_evaluationID so the default yield and protein lookup can
        ' use it together with m_location.
        Dim evaluation As New Evaluation
        evaluation.loadDetail(EditModes.Edit, m_evaluationID)


        ' When this lookup returns False, no yield or protein box is changed.
        If m_labTestPreloggedUtil.getDefaultTargetYieldProtein(m_location, evaluation, yieldStartProtein, yield) Then
            Select Case Model
                Case Models.Grain
                    Me.text_GrainTargetProtein.Text = yieldStartProtein
                    Me.text_GrainTargetYield.Text = yield

                    ' The single default protein is copied into both the low and the high box, so
                    ' the protein range starts with zero width.
                    Me.text_GrainTargetProteinLow.Text = yieldStartProtein
                    Me.text_GrainTargetProteinHigh.Text = yieldStartProtein
                    If chkVariance.Checked Then
                        If Not text_YieldVariance.Text = "" AndAlso IsNumeric(text_YieldVariance.Text) Then
                            ' With variance on, low and high are the target yield minus and plus
                            ' that percentage. For example, a yield of 5 with a variance of 10
                            ' gives a low of 4.5 and a high of 5.5. A blank variance sets both to
                            ' the target yield; a non-numeric one leaves both as they were.
                            Me.text_GrainTargetYieldLow.Text = (Convert.ToDouble(yield) - Convert.ToDouble(yield) * CDbl(text_YieldVariance.Text) / 100.0)
                            Me.text_GrainTargetYieldHigh.Text = (Convert.ToDouble(yield) + Convert.ToDouble(yield) * CDbl(text_YieldVariance.Text) / 100.0)
                        ElseIf text_YieldVariance.Text = "" Then
                            Me.text_GrainTargetYieldLow.Text = yield
                            Me.text_GrainTargetYieldHigh.Text = yield
                        End If
                    Else
                        ' With variance unticked, the low and high yields both equal the target
                        ' yield.
                        Me.text_GrainTargetYieldLow.Text = yield
                        Me.text_GrainTargetYieldHigh.Text = yield
                    End If
                Case Models.Cotton
                    ' Cotton gets only the target yield; setting this text raises its TextChanged
                    ' handler, which calls resetTargetVarianceCotton.
                    Me.text_CottonTargetYield.Text = yield
            End Select
        End If

        Dim index As Integer
        ' Bulk densities are looked up by location ID on their own, so they are applied even when
        ' the yield lookup above failed.
        If Me.m_labTestPreloggedUtil.getDefaultBulkDensity(m_location.ID, bulkDensity0, bulkDensity1, bulkDensity2, bulkDensity3) Then
            ' The parent lab test takes the first of the four values.
            Me.m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity = bulkDensity0
            index = 0
            ' Children take the remaining three values in collection order; a fourth or later
            ' child keeps its current bulk density, and with fewer children the extra values go
            ' unused.
            For Each child As LabTestPreloggedChild In m_labTestPreloggedUtil.LabTestPreloggedChildCollection
                Select Case index
                    Case 0
                        child.LabTestPrelogged.BulkDensity = bulkDensity1
                    Case 1
                        child.LabTestPrelogged.BulkDensity = bulkDensity2
                    Case 2
                        child.LabTestPrelogged.BulkDensity = bulkDensity3
                End Select
                index += 1
            Next
        End If


    End Sub

    Private Sub button_CottonDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_CottonDefaults.Click

        populateDefaults(Models.Cotton)

    End Sub

    ''' <summary>
    ''' Fills lblRegions with example locations for the selected climate ID. While SelectedValue is
    ''' still a DataRowView, the label is left as it is. A value of Nothing or DBNull clears it.
    ''' </summary>
    Private Sub showRegionClimateExamples()
        If combo_RegionClimate.SelectedValue Is Nothing Then
            lblRegions.Text = ""
            Exit Sub
        End If

        If combo_RegionClimate.SelectedValue.GetType().Name.ToLower().Equals("datarowview") Then

        Else
            If Not (TypeOf (combo_RegionClimate.SelectedValue()) Is System.DBNull) Then


                ' The boxed Integer unboxes to Integer?; an ID outside 1 to 7 leaves locationText
                ' empty, so the label is cleared.
                Dim climateID As Integer? = DirectCast(combo_RegionClimate.SelectedValue, Integer?)
                Dim locationText As String = ""

                If climateID.HasValue Then
                    Select Case climateID
                        'Cotton Predefined Variables
                        Case 1
                            locationText = "Breeza"
                        Case 2
                            locationText = "Boggabri, Lockyer, Pittsworth"
                        Case 3
                            locationText = "Hillston, Macquarie"
                        Case 4
                            locationText = "Dalby, Kingaroy, Namoi, Theodore"
                        Case 5
                            locationText = "Colly,Gwydir, MacIntyre, Mungindi"
                        Case 6
                            locationText = "Dirran, Walgett, St George"
                        Case 7
                            locationText = "Bourke, Emerald"
                    End Select

                    lblRegions.Text = locationText
                End If
            Else
                lblRegions.Text = ""
            End If

        End If

    End Sub

    Private Sub combo_RegionClimate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_RegionClimate.SelectedIndexChanged
        showRegionClimateExamples()
    End Sub

    Private Sub chkVarianceCotton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVarianceCotton.CheckedChanged
        ' The cotton variance box can be edited only while its check box is ticked.
        If sender.checked Then
            text_VarianceCotton.Enabled = True
        Else
            text_VarianceCotton.Enabled = False
        End If
    End Sub

    Private Sub text_VarianceCotton_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_VarianceCotton.TextChanged
        ' Both the variance percentage and the cotton target yield feed resetTargetVarianceCotton,
        ' so it is called when either one changes.
        resetTargetVarianceCotton()
    End Sub

    Private Sub text_CottonTargetYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_CottonTargetYield.TextChanged
        resetTargetVarianceCotton()
    End Sub

    Private Sub text_cottonNAppliedPreplant_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_cottonNAppliedPreplant.TextChanged
        ' Preplant and postplant N are shares of 100. For example, 30 preplant gives 70 postplant.
        ' Text that is not numeric leaves the postplant box unchanged.
        If IsNumeric(text_cottonNAppliedPreplant.Text) Then
            text_cottonNAppliedPostplant.Text = 100.0 - CDbl(text_cottonNAppliedPreplant.Text)
        End If
    End Sub

    Private Sub combo_growthStage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles combo_growthStage.SelectedIndexChanged
        ' A cleared selection is ignored; otherwise uptake efficiency is set from the growth stage
        ' combo, and only under the grain model.
        If combo_growthStage.SelectedItem Is Nothing Then Return

        Select Case m_evalModelID
            Case Recommendation.EvalModels.SoilMate_NPlanNGrain
                Me.text_UptakeEfficiency.Text = GrainN.returnNTEFromGrowthStage(combo_growthStage)
        End Select

    End Sub

End Class
