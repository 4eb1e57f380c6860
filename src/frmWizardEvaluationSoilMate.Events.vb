' Event handlers for the SoilMate evaluation wizard form: they enable, grey out or clear input
' controls as combo boxes change, derive values from typed input, move paddocks between an
' available list and a selected list, and drive the wizard's Next, Cancel and Finish buttons.
' Option Strict Off is needed because many handlers read combo and list items late-bound, such as
' SelectedItem(0) and item.value. The paddock lists and m_labTestPreloggedUtil are shared state:
' ResetListPaddocks reads the selected list before rebuilding the available one, and the lab
' test's own paddock and prelogged oil targets come from m_labTestPreloggedUtil. Finish first
' validates the page, then shows the finalise page, then saves.
Option Strict Off

Imports vb = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports SoilMate.ModMain
Imports SoilMate.ModDataRoutines
Imports SoilMate.Data.CropData
Imports SoilMate.Data.DataAccess
Imports SoilMate.Data.ClientData
Imports SoilMate.Data.SQL_Helper
Imports SoilMate.Report
Imports ActiveReports
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports SoilMate.Data.SharedData
Imports SoilMate.Linq

Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

#Region "Manure"

#Region "Field Calendar App Tab"

    ''' <summary>
    ''' Each manure rate box hands its checks to its matching validate routine; e is left untouched,
    ''' so these handlers never hold focus in the box themselves.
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

#End Region

#Region "Sugarcane"
    Private Sub combo_District_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_District.SelectedIndexChanged
        ' A new data context is created on every selection change and used only for this one
        ' lookup.
        Dim soilmatedatacontext As New Linq.SoilMate_LinqDataContext(g_connectionString)
        ' The first field of the selected item is read late-bound and taken as the sugar district
        ' ID.
        Dim districtID = CInt(combo_District.SelectedItem(0))
        ' FirstOrDefault returns Nothing when no district has this ID, which the test below turns
        ' into an empty yield potential box.
        Dim sugarDistrict = (From x In soilmatedatacontext.Ref_SugarDistricts Where x.SugarDistrictID = districtID).FirstOrDefault
        If Not sugarDistrict Is Nothing Then
            text_DYP.Text = sugarDistrict.YieldPotential
        Else
            text_DYP.Text = ""
        End If
    End Sub
#End Region

#Region "general wizard form"

    Private Sub Combo_CropClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_CropClass.SelectedIndexChanged

        ' Only crop class 3 enables the plant type choice; any other class disables and greys it
        ' but leaves its current selection in place.
        If Combo_CropClass.SelectedItem(0) = 3 Then
            Combo_PlantType.Enabled = True
            lblPlantType.ForeColor = Color.Black
        Else
            Combo_PlantType.Enabled = False
            lblPlantType.ForeColor = Color.LightGray
        End If

    End Sub

    Private Sub Combo_PlantType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_PlantType.SelectedIndexChanged
        ' Plant type 2 enables the legume crop, harvested and dry mass rating inputs together.
        If Combo_PlantType.SelectedItem(0) = 2 Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
            lblharvested.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
            lblDryMassRating.ForeColor = Color.Black
        Else
            ' The three legume selections are reset to 0 before being disabled, so a hidden legume
            ' choice from an earlier plant type is not kept.
            Combo_LegumeCrop.SelectedValue = 0
            Combo_Harvested.SelectedValue = 0
            Combo_DryMassRating.SelectedValue = 0
            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray
            Combo_Harvested.Enabled = False
            lblharvested.ForeColor = Color.LightGray
            Combo_DryMassRating.Enabled = False
            lblDryMassRating.ForeColor = Color.LightGray
        End If
    End Sub
#End Region

#Region "general tab"
    Private Sub Combo_Irrigation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo_Irrigation.SelectedIndexChanged
        ' Irrigation value 1 enables the volume, concentration and estimate inputs; every other
        ' value greys them and wipes their text.
        If Combo_Irrigation.SelectedItem(0) = 1 Then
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
            ' Clearing these boxes raises the concentration TextChanged handlers, which do nothing
            ' because an empty string is not numeric.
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

    Private Sub combo_MillByProduct_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_MillByProduct.SelectedIndexChanged
        ' Any mill by-product other than 0 allows an application rate; choosing 0 resets the rate
        ' to 0 and locks it.
        If combo_MillByProduct.SelectedItem(0) <> 0 Then
            Combo_MillByProductRate.Enabled = True
            lblAppRate.ForeColor = Color.Black
        Else
            Combo_MillByProductRate.SelectedValue = 0
            Combo_MillByProductRate.Enabled = False
            lblAppRate.ForeColor = Color.LightGray
        End If
    End Sub

    Private Sub text_ABY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_ABY.TextChanged
        Dim lastABY As Double = 0
        Dim lastACY As Double = 0
        Dim lastADYP As Double = 0
        ' And does not short-circuit, so both checks always run; empty or non-numeric text leaves
        ' the ADYP box unchanged.
        If text_ABY.Text <> "" And IsNumeric(text_ABY.Text) Then
            lastABY = CDbl(text_ABY.Text)
            ' ADYP is 1.2 times ABY, for example ABY 50 gives ADYP 60.
            lastADYP = lastABY * 1.2
            If lastADYP <= 100 Then
                ' ACY is 1.4 times ADYP up to 100 and above 100 grows one for one from 140; ADYP
                ' 60 gives 84, ADYP 120 gives 160.
                lastACY = lastADYP * 1.4
            Else : lastACY = 140 + (lastADYP - 100)
            End If
            ' The Double is converted to text implicitly under Option Strict Off.
            Text_ADYP.Text = lastADYP
        End If
    End Sub
#End Region

#Region "mill by products tab"

    ''' <summary>
    ''' The K estimate is the concentration times the irrigation volume, for example 2 times 150
    ''' gives 300; it is only written when both boxes hold numbers.
    ''' </summary>
    Private Sub Text_KConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_KConcentration.TextChanged
        If IsNumeric(Text_KConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_KEstimate.Text = CDbl(Text_KConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same product as the K estimate, applied to nitrogen.
    ''' </summary>
    Private Sub Text_NConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_NConcentration.TextChanged
        If IsNumeric(Text_NConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_NEstimate.Text = CDbl(Text_NConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same product as the K estimate, applied to sulphur.
    ''' </summary>
    Private Sub Text_SConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_SConcentration.TextChanged
        If IsNumeric(Text_SConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then
            text_SEstimate.Text = CDbl(Text_SConcentration.Text) * CDbl(text_IrrigationVolume.Text)
        End If
    End Sub
#End Region

#Region "Paddock schedule tab"
    ''' <summary>
    ''' Moves the highlighted paddock from the available list to the selected list and updates both
    ''' buttons.
    ''' </summary>
    Private Sub button_SelectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectPaddock.Click
        If lbxPaddocks.SelectedItems.Count > 0 Then

            ' SelectedIndex gives only the first highlighted row, so one paddock moves per click
            ' even if more are highlighted.
            Dim lastSelectedIndex As Integer? = lbxPaddocks.SelectedIndex

            ' A fresh ValueAndText is built from the late-bound value and text of the item, so the
            ' selected list keeps the same ID and display name.
            Dim lastSelectedItemValue As New ValueAndText(lbxPaddocks.Items(lastSelectedIndex.Value).value, lbxPaddocks.Items(lastSelectedIndex.Value).text)
            lbxSelectedPaddocks.Items.Add(lastSelectedItemValue)
            ' The item is removed only after its copy has been added, while the index still points
            ' at it.
            lbxPaddocks.Items.RemoveAt(lastSelectedIndex.Value)

            ' Select stays enabled only while paddocks remain to choose; Deselect is always
            ' enabled because the selected list now has at least one item.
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

    ''' <summary>
    ''' Reverses button_SelectPaddock_Click, moving one paddock from the selected list back to the
    ''' available list.
    ''' </summary>
    Private Sub button_DeselectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_DeselectPaddock.Click
        If lbxSelectedPaddocks.SelectedItems.Count > 0 Then

            Dim lastSelectedIndex As Integer? = lbxSelectedPaddocks.SelectedIndex

            Dim lastSelectedItemValue As New ValueAndText(lbxSelectedPaddocks.Items(lastSelectedIndex.Value).value, lbxSelectedPaddocks.Items(lastSelectedIndex.Value).text)
            lbxPaddocks.Items.Add(lastSelectedItemValue)
            ' Removal follows the copy so the index still refers to the paddock being moved.
            lbxSelectedPaddocks.Items.RemoveAt(lastSelectedIndex.Value)

            If lbxSelectedPaddocks.Items.Count > 0 Then
                button_DeselectPaddock.Enabled = True
            Else
                button_DeselectPaddock.Enabled = False
            End If
            ' Select is re-enabled because the available list has just gained an item.
            button_SelectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical, "Paddock")
        End If
    End Sub
#End Region

#Region "Wizard nav pages"
    ''' <summary>
    ''' The check state decides which nitrogen efficiency defaults are displayed.
    ''' </summary>
    Private Sub chk_InCropN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_InCropN.CheckedChanged
        displayNitrogenEfficienciesDefault(chk_InCropN.Checked)
    End Sub

    Private Sub cboFarm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFarm.SelectedIndexChanged
        ' Changing farm rebuilds only the available list; paddocks already selected, even from
        ' another farm, stay selected.
        ResetListPaddocks()
    End Sub

    ''' <summary>
    ''' Rebuilds the available paddock list for the current farm, leaving out the lab test's own
    ''' paddock and every paddock already selected.
    ''' </summary>
    Private Sub ResetListPaddocks()

        Dim soilmatedatacontext As New Linq.SoilMate_LinqDataContext(g_connectionString)

        Dim farmID As Integer
        ' IDs of selected paddocks are gathered first so the query below can exclude them.
        Dim lastSelectedPaddocks As New List(Of Integer)
        lbxPaddocks.Items.Clear()

        'get any paddocks that have been previously selected
        For Each Selecteditem In lbxSelectedPaddocks.Items
            ' value is read late-bound from each list item.
            lastSelectedPaddocks.Add(Selecteditem.value)
        Next

        'get the farm id of the currently selected farm(listitem)
        farmID = cboFarm.SelectedItem(0)

        'get paddocks of current farm NOT currently selected
        Dim _Paddocks = (From x In soilmatedatacontext.Paddocks Where x.FarmID = farmID _
                         And x.PaddockID <> m_labTestPreloggedUtil.Paddock.ID _
                         And Not (lastSelectedPaddocks.Contains(x.PaddockID)) _
                         Select New With {x.PaddockID, .PaddockName = String.Concat(x.PaddockName, "(", x.Farm.FarmName, ")")}).Distinct.ToList

        'create value and text items to add the paddocks to the paddock list
        If _Paddocks.Count > 0 Then
            Dim _AllItem As SoilMate.Data.ValueAndText
            For Each _paddock In _Paddocks
                _AllItem = New SoilMate.Data.ValueAndText(_paddock.PaddockID, _paddock.PaddockName)
                lbxPaddocks.Items.Add(_AllItem)
            Next
        End If

        'update select button
        If lbxPaddocks.Items.Count > 0 Then
            ' Select is enabled only when the rebuilt list has something to choose.
            button_SelectPaddock.Enabled = True
        Else
            button_SelectPaddock.Enabled = False
        End If
    End Sub
#End Region

#Region "wizard_main"
    ''' <summary>
    ''' Cancelling the event keeps the wizard on the current page when its inputs fail validation.
    ''' </summary>
    Private Sub wizard_Main_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.NextButtonClick
        If (validateWizardPage() = False) Then
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Handles the CancelButtonClick event of the wizard_Main control.
    ''' </summary>
    Private Sub wizard_Main_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.CancelButtonClick
        ' Setting DialogResult on a form shown modally closes it and reports Cancel to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Handles the FinishButtonClick event of the wizard_Main control.
    ''' </summary>
    Private Sub wizard_Main_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick
        ' Invalid input ends the handler before anything is saved, leaving the user on the current
        ' page.
        If (validateWizardPage() = False) Then
            Return
        End If
        Dim recommendationSaveSuccessful As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try

            ' The finalise page is added only if absent, so pressing Finish again does not add it
            ' twice.
            If Not wizard_Main.WizardPages.Contains(WizardPage_Finalise) Then
                wizard_Main.WizardPages.Add(WizardPage_Finalise)
            End If
            ' The finalise page is shown before the save runs.
            wizard_Main.SelectedPage = WizardPage_Finalise

            ' generate evaluation data
            recommendationSaveSuccessful = saveEvaluation()

            ' DialogResult is set to OK only after a successful save; on failure the form stays
            ' open.
            If recommendationSaveSuccessful Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Finally
            ' The Finally block restores the cursor even if the save throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub wizard_Main_WizardPageChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles wizard_Main.WizardPageChanged
        Cursor.Current = Cursors.WaitCursor
        'check if finish button needs to be displayed
        displayFinishButton(e.NewPage)
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region "general for all grids"
    Private Sub grid_grainSurface_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_grainSurface.AfterEdit
        Dim colIndex As Integer = e.Col
        Select Case colIndex
            ' Column 7 holds the Evaluation cell; edits in any other column are ignored.
            Case 7 'Evaluation button
                Dim currentRow As C1.Win.C1FlexGrid.Row = grid_grainSurface.Rows(e.Row)
                'get the selected Evaluation id
                Dim EvalID As Integer? = getEvalIDFromRow(currentRow("Evaluation"))
                'check if nplan applies to crop
                Dim Eval = New Recommendation.Evaluation(EvalID.Value)
                ' Oil targets only matter for evaluations using the NPlan grain model; crops 6 and
                ' 252 switch to oil targets and every other crop goes back to protein targets.
                If Eval.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                    'need to check whether this is Oilseed
                    If Eval.CropID = 6 Or Eval.CropID = 252 Then
                        toggleOilDisplay(True)
                    Else
                        'if not make sure that Oil fields are not  visible
                        toggleOilDisplay(False)
                    End If
                Else
                    'dont show anything
                End If
            Case Else
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Both grids share one routine, so the Evaluation button behaves the same in each.
    ''' </summary>
    Private Sub grid_grainSurface_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_grainSurface.CellButtonClick
        showEvalParamForm(grid_grainSurface, e)
    End Sub
    Private Sub grid_GrainAssociatedProfile_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grid_GrainAssociatedProfile.CellButtonClick
        showEvalParamForm(grid_GrainAssociatedProfile, e)
    End Sub

#End Region

#Region "Grain"


    Private Sub combo_LocationSoil_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_LocationSoil.SelectedIndexChanged
        GetDefaultBulkDensity()
    End Sub

#End Region

#Region "general_methods"
    ''' <summary>
    ''' Returns the text between the first "[" and the final character as an integer, for example
    ''' "Nitrogen [12]" gives start 10 and length 13 - 9 - 2 = 2, so "12"; empty brackets give
    ''' Nothing.
    ''' </summary>
    Private Function getEvalIDFromRow(ByVal rowString As String) As Integer?
        Dim evaluation_id_lp As Integer?
        evaluation_id_lp = Nothing
        Dim tempEvaluationID As String = ""

        ' The closing bracket is assumed to be the last character; without any "[" the start
        ' becomes 0 and all but the last character is converted.
        tempEvaluationID = rowString.Substring(rowString.IndexOf("[") + 1, rowString.Length - rowString.IndexOf("[") - 2)
        If tempEvaluationID <> "" Then
            evaluation_id_lp = CInt(tempEvaluationID)
        End If
        Return evaluation_id_lp
    End Function

    ''' <summary>
    ''' Opens the parameter dialog matching the evaluation in the clicked row's Evaluation button,
    ''' column 7.
    ''' </summary>
    Private Sub showEvalParamForm(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim colIndex As Integer = e.Col
        Select Case colIndex
            Case 7 '"Evaluation" button
                Dim currentRow As C1.Win.C1FlexGrid.Row = myGrid.Rows(e.Row)
                'get the selected Evaluation id
                Dim EvalID As Integer? = getEvalIDFromRow(currentRow("Evaluation"))
                ' A row whose Evaluation text has empty brackets has no ID, so no dialog is
                ' opened.
                If Not EvalID.HasValue Then
                    Return
                End If
                'check if nplan applies to crop
                Dim Eval = New Recommendation.Evaluation(EvalID.Value)

                Dim frmDO As DialogResult = DialogResult.None

                ' Models are tested in a fixed order, NPlan grain, NPlan cotton, sugarcane, then
                ' WA acre pasture, and the first match picks the dialog's first argument: 17, 18,
                ' 20 or 24.
                If Eval.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                    ' The oil or protein target inputs are switched before the grain dialog opens,
                    ' matching the rule in grid_grainSurface_AfterEdit.
                    If Eval.CropID = 6 Or Eval.CropID = 252 Then
                        toggleOilDisplay(True)
                    Else
                        toggleOilDisplay(False)
                    End If
                    Dim frmParameters As New frmEvaluationParameter(17, EvalID.Value, m_labTestPreloggedUtil)
                    frmDO = frmParameters.ShowDialog()
                    ' A form shown with ShowDialog is not disposed on close, so it is disposed
                    ' here.
                    frmParameters.Dispose()
                ElseIf Eval.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                    Dim frmParameters As New frmEvaluationParameter(18, EvalID.Value, m_labTestPreloggedUtil)
                    frmDO = frmParameters.ShowDialog()
                    frmParameters.Dispose()

                ElseIf Eval.EvalModelExists(Recommendation.EvalModels.SoilMate_Sugarcane) Then
                    Dim frmParameters As New frmEvaluationParameter(20, EvalID.Value, m_labTestPreloggedUtil)
                    frmDO = frmParameters.ShowDialog()
                    frmParameters.Dispose()

                ElseIf Eval.EvalModelExists(Recommendation.EvalModels.SoilMate_WABAcrePasture) Then
                    Dim frmParameters As New frmEvaluationParameter(24, EvalID.Value, m_labTestPreloggedUtil)
                    frmDO = frmParameters.ShowDialog()
                    frmParameters.Dispose()
                Else
                    ' Evaluations using none of the four models need no extra input, and the user
                    ' is told so.
                    MsgBox("No other parameters required for the selected evaluation.", MsgBoxStyle.Information, "Evaluation")
                    Return
                End If
            Case Else
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Makes Finish visible on the last page of a wizard with more than one page, and always on the
    ''' WA grain and WA pasture pages.
    ''' </summary>
    Private Sub displayFinishButton(ByVal Page As WizardPage)
        'if page is last page in wizard
        If (Page Is wizard_Main.WizardPages(wizard_Main.WizardPages.Count - 1) And wizard_Main.WizardPages.Count > 1) Or Page Is WizardPage_WAGrain Or Page Is WizardPage_WAPasture Then
            wizard_Main.FinishButtonAlwaysVisible = True
        Else : wizard_Main.FinishButtonAlwaysVisible = False
        End If
    End Sub
    ''' <summary>
    ''' Picks a value to show: the prelogged value when it has one, otherwise a non-empty registry
    ''' string, otherwise "0" if returnNumeric is True or "" if not.
    ''' </summary>
    Private Function returnSavedParameter(ByVal myPreLog As Decimal?, ByVal myRegistry As String, Optional ByVal returnNumeric As Boolean = False) As String
        Dim myReturnParameter As String = ""

        If returnNumeric = True Then
            ' The "0" default is replaced whenever either source supplies a value; for example
            ' Nothing, "" and True gives "0", while 2.5 and "3" gives "2.5".
            myReturnParameter = "0"
        End If

        If myPreLog.HasValue Then
            myReturnParameter = myPreLog.ToString
        ElseIf myRegistry <> "" Then
            myReturnParameter = myRegistry
        End If

        Return myReturnParameter
    End Function

    ''' <summary>
    ''' Switches the grain target inputs between protein and oil; only one of the two groups is
    ''' enabled at a time.
    ''' </summary>
    Private Sub toggleOilDisplay(ByVal pVisible As Boolean)
        If pVisible Then
            'Target Protein
            label_GrainTargetProtein.ForeColor = Color.Gray
            lblTargetOil.ForeColor = Color.Black
            text_GrainTargetProteinLow.Enabled = False
            text_GrainTargetProtein.Enabled = False
            text_GrainTargetProteinHigh.Enabled = False
            'Target Oil
            text_GrainTargetOilLow.Enabled = True
            text_GrainTargetOil.Enabled = True
            text_GrainTargetOilHigh.Enabled = True

            ' Prelogged oil targets are used when TargetOilLow has a value; otherwise all three
            ' oil boxes default to 43.
            If m_labTestPreloggedUtil.LabTestPrelogged.TargetOilLow.HasValue Then
                text_GrainTargetOilLow.Text = m_labTestPreloggedUtil.LabTestPrelogged.TargetOilLow.Value
                text_GrainTargetOil.Text = m_labTestPreloggedUtil.LabTestPrelogged.TargetOil.Value
                text_GrainTargetOilHigh.Text = m_labTestPreloggedUtil.LabTestPrelogged.TargetOilHigh.Value
            Else
                text_GrainTargetOilLow.Text = CStr(43)
                text_GrainTargetOil.Text = CStr(43)
                text_GrainTargetOilHigh.Text = CStr(43)
            End If
        Else
            'Target Protein
            label_GrainTargetProtein.ForeColor = Color.Black
            lblTargetOil.ForeColor = Color.Gray
            ' Turning oil off re-enables protein and disables the oil boxes but leaves their text
            ' as it was.
            text_GrainTargetProteinLow.Enabled = True
            text_GrainTargetProtein.Enabled = True
            text_GrainTargetProteinHigh.Enabled = True
            'Target Oil
            text_GrainTargetOilLow.Enabled = False
            text_GrainTargetOil.Enabled = False
            text_GrainTargetOilHigh.Enabled = False
        End If
    End Sub
#End Region


End Class
