Imports SoilMate.Recommendation

Partial Public Class frmWizardEvaluation
    Inherits System.Windows.Forms.Form

    'grdTargetYields

    ''' <summary>
    ''' Fills the target yield grid with one row per evaluation and shows only the yield columns for
    ''' the scenarios in use.
    ''' </summary>
    Private Sub showTargetYields()
        ' Show Target Yield columns for the required scenarios
        Dim localRecommendationEvaluation As localRecommendationEvaluation

        Dim scenarioCount As Long = getScenarioCount()
        ' The scenario 1 column is not toggled. Column 2 shows for two or more scenarios, and
        ' column 3 for three.
        showTargetYieldColumn(2, scenarioCount > 1)
        showTargetYieldColumn(3, scenarioCount > 2)

        If scenarioCount > 1 Then
            lblDefaultTargetYield.Text = "Target yields"
        Else
            lblDefaultTargetYield.Text = "Target yield"
            grdTargetYields.Cols("TargetYield1").Caption = "Target yield (t/ha)"
        End If

        ' Only show grdTargetYields.Cols("GravelPercent") if there is at least one RALTEVIA Soil LabTest
        grdTargetYields.Cols("GravelPercent").Visible = False
        ' The first RALTEVIA soil lab test found is enough to show the gravel column.
        For Each localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            If localRecommendationEvaluation.LabTest.labTestRALTEVIASoil IsNot Nothing Then
                grdTargetYields.Cols("GravelPercent").Visible = True
                Exit For
            End If
        Next

        ' Get DefaultTargetYield
        displayOtherDetails()

        Dim idx As Integer = 1
        With grdTargetYields
            ' Rows are rebuilt to match the collection and filled from row 1 in collection order.
            .Rows.Count = .Rows.Fixed + m_localRecommendation.localRecommendationEvaluationCollection.Count

            .GetCellRange(.Rows.Fixed, .Cols("CropVariety").Index, .Rows.Count - 1, .Cols("TargetYield3").Index).StyleNew.BackColor = txtRecommendationName.BackColor

            .GetCellRange(.Rows.Fixed, .Cols("GravelPercent").Index, .Rows.Count - 1, .Cols("GravelPercent").Index).StyleNew.BackColor = txtRecommendationName.BackColor

            For Each localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                .Item(idx, "ReportRef") = localRecommendationEvaluation.LabTest.ReportRef
                .Item(idx, "SampleType") = localRecommendationEvaluation.SampleTypeText()
                If localRecommendationEvaluation.LabTest.labTestRALTEVIASoil Is Nothing Then
                    .Item(idx, "GravelPercent") = ""
                Else
                    .Item(idx, "GravelPercent") = localRecommendationEvaluation.LabTest.labTestRALTEVIASoil.GravelPercent
                End If
                .Item(idx, "PlantMaterial") = localRecommendationEvaluation.PlantMaterialText()
                If localRecommendationEvaluation.LabTest.labTestRALTEVIASoil Is Nothing Then
                Else
                    .Item(idx, "CropM1") = m_dataUtil.getRefText("Ref_RALTEVIABacreCrop", Data.DataUtil.convLong(localRecommendationEvaluation.LabTest.labTestRALTEVIASoil.PUm1BacreCropID, 0))
                    .Item(idx, "CropM2") = m_dataUtil.getRefText("Ref_RALTEVIABacreCrop", Data.DataUtil.convLong(localRecommendationEvaluation.LabTest.labTestRALTEVIASoil.PUm2BacreCropID, 0))
                End If
                .Item(idx, "PaddockSection") = localRecommendationEvaluation.ToString
                .Item(idx, "Crop") = localRecommendationEvaluation.Extra.CropText()
                .Item(idx, "CropVariety") = localRecommendationEvaluation.Extra.cropVariety
                .Item(idx, "Area") = localRecommendationEvaluation.PaddockSection.Area
                ' All three scenario yields are written even when their columns are hidden.
                .Item(idx, "TargetYield1") = localRecommendationEvaluation.Item(1).targetYield
                .Item(idx, "TargetYield2") = localRecommendationEvaluation.Item(2).targetYield
                .Item(idx, "TargetYield3") = localRecommendationEvaluation.Item(3).targetYield
                idx += 1
            Next
        End With
    End Sub

    Private Sub showTargetYieldColumn(ByVal scenario As Integer, ByVal visible As Boolean)
        grdTargetYields.Cols("TargetYield" & scenario).Visible = visible
        Select Case scenario
            Case 2, 3
                ' m_txtDefaultTargetYield is indexed by scenario number. Only boxes 2 and 3 are
                ' toggled, so the scenario 1 box is never hidden here.
                m_txtDefaultTargetYield(scenario).Visible = visible
        End Select
    End Sub

    ''' <summary>
    ''' Lists the evaluation models and shows the parameter, grain grade and pH controls only when a
    ''' BNS or Lime model is present.
    ''' </summary>
    Private Sub showEvaluationModels()
        ' Show the Evaluation Table and Evaluation Model List/Parameter grids from the local recommendation dataset
        Dim scenarioCount As Integer = getScenarioCount()

        ' Initialise the section
        cboEvalModelScenario.Items.Clear()
        Dim i As Integer
        For i = 1 To scenarioCount
            cboEvalModelScenario.Items.Add(i)
        Next
        ' This needs at least one scenario. With an empty item list, setting SelectedIndex to 0
        ' throws.
        cboEvalModelScenario.SelectedIndex = 0

        If scenarioCount > 1 Then
            cboEvalModelScenario.Visible = True
            lblEvalModelScenario.Visible = True
        Else
            cboEvalModelScenario.Visible = False
            lblEvalModelScenario.Visible = False
            ' Moving the grid up to the hidden label and growing it by the same amount keeps its
            ' bottom edge fixed. For example, label Top 10, grid Top 40 and Height 200 give Top 10
            ' and Height 230, so the bottom stays at 240. A second call adds 0, so repeating this
            ' is harmless.
            grdEvalModels.Height += lblEvalModelScenario.Top - grdEvalModels.Top
            grdEvalModels.Top = lblEvalModelScenario.Top
        End If

        GroupBox_EvaluationParameters.Visible = False
        GroupBox_pHDesired.Visible = False
        grdParameters.Visible = False
        ' Only the header row is kept, so an early exit below leaves an empty model list.
        grdEvalModels.Rows.Count = 1

        ' Use the data table that was previously populated from the user's selected evaluation table & lab test(s)
        m_dtEvalModels = m_localRecommendation.dtEvalModels
        ' With no models, both group boxes and the parameters grid stay hidden, and the parameters
        ' are not shown.
        If m_dtEvalModels Is Nothing OrElse m_dtEvalModels.Rows.Count = 0 Then Exit Sub

        ' One or more evaluation models will be in play
        grdEvalModels.Rows.Count = 1 + m_dtEvalModels.Rows.Count

        Dim hasBNSModel As Boolean = False
        Dim hasLime As Boolean = False

        ' List the eval models in the section
        Dim filler As Integer = 1
        For Each dr As DataRow In m_dtEvalModels.Rows
            grdEvalModels.Item(filler, "EvalModel") = dr("Description")
            filler += 1
            Select Case CType(dr("EvalModelID"), EvalModels)
                Case EvalModels.RALTEVIA_BNSModel_V1, EvalModels.RALTEVIA_BNSModel_V2
                    hasBNSModel = True
                Case EvalModels.RALTEVIA_Lime
                    hasLime = True
            End Select
        Next

        Dim hasGrainGradeCrop As Boolean = False
        Dim localRecommendationEvaluation As localRecommendationEvaluation
        ' Grain grade is only relevant when a BNS model is present.
        If hasBNSModel Then
            For Each localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                ' Need to set default value for GrainGrade if required
                If localRecommendationEvaluation.isGrainGradeCrop() Then
                    hasGrainGradeCrop = True
                    Exit For
                End If
            Next
        End If

        GroupBox_EvaluationParameters.Visible = hasBNSModel
        GroupBox_pHDesired.Visible = hasLime
        grdParameters.Visible = hasBNSModel Or hasLime

        label_DefaultGrainGrade.Visible = hasGrainGradeCrop
        text_DefaultGrainGrade.Visible = hasGrainGradeCrop
        button_SelectGrainGrade.Visible = hasGrainGradeCrop
        grdParameters.Cols("GrainGrade").Visible = hasGrainGradeCrop
        If hasBNSModel Then
            ' With BNS only, the parameters box widens to the right edge of the pH box. With Lime
            ' only, the pH box moves into the parameters box's place.
            If Not hasLime Then
                GroupBox_EvaluationParameters.Width = GroupBox_pHDesired.Left + GroupBox_pHDesired.Width - GroupBox_EvaluationParameters.Left
            End If
        Else
            GroupBox_pHDesired.Left = GroupBox_EvaluationParameters.Left
        End If

        showEvaluationModelParameters()
    End Sub

    ''' <summary>
    ''' Shows the parameter and grain grade defaults and one parameter row per evaluation that uses
    ''' a BNS or Lime model.
    ''' </summary>
    Private Sub showEvaluationModelParameters()
        ' scenarioCount is used to show the pHDesired target values
        ' Retrieve the settings used by the previous local recommendation that the current recommendation is based on
        Dim scenarioCount As Integer = getScenarioCount()

        ' The evaluation model parameters and grain grades are those used in the previous local recommendation
        ' Default values are not required as these are only used if the lab test results are replaced in the current recommendation
        ' EvaluationModelParameter
        text_DefaultGrainGrade.Text = ""
        ' The grade is cleared first and set only after a successful load, so a grade from an
        ' earlier call never survives into addLabTestAdd.
        m_RALTEVIA_GrainGrade = Nothing
        If m_evaluationModelParameter IsNot Nothing AndAlso m_evaluationModelParameter.loadDetail(Data.EditModes.Edit, m_evaluationModelParameter.ID) Then
            text_DefaultEvalModelParameter.Text = m_evaluationModelParameter.EvaluationModelParameterName
            If Not Data.DataUtil.isBlank(m_evaluationModelParameter.GrainGradeID) Then
                ' Get GrainGrade and report lab number if in use
                Dim RALTEVIA_GrainGrade As New Data.RALTEVIA_GrainGrade
                If RALTEVIA_GrainGrade.loadDetail(Data.EditModes.Edit, m_evaluationModelParameter.GrainGradeID) Then
                    text_DefaultGrainGrade.Text = RALTEVIA_GrainGrade.Description
                    m_RALTEVIA_GrainGrade = RALTEVIA_GrainGrade
                End If
            End If
        Else
            text_DefaultEvalModelParameter.Text = ""
            m_evaluationModelParameter = Nothing
        End If

        ' Initialise Evaluation Model Parameters grid
        With grdParameters

            .Rows.Count = 1
            Dim localRecommendationEvaluation As localRecommendationEvaluation
            ' Set default values as  necessary
            For Each localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                If localRecommendationEvaluation.Evaluation.EvalModelExists(EvalModels.RALTEVIA_BNSModel_V1) Or _
                   localRecommendationEvaluation.Evaluation.EvalModelExists(EvalModels.RALTEVIA_BNSModel_V2) Or _
                   localRecommendationEvaluation.Evaluation.EvalModelExists(EvalModels.RALTEVIA_Lime) Then
                    ' The new row takes the old count as its index, so it is always the last row.
                    Dim row As Integer = .Rows.Count
                    .Rows.Count += 1
                    ' Only evaluations with a BNS or Lime model get a row, so grid rows do not
                    ' line up with collection positions. UserData is the link from a row back to
                    ' its evaluation.
                    .Rows(row).UserData = localRecommendationEvaluation
                    .Item(row, "ReportRef") = localRecommendationEvaluation.LabTest.ReportRef
                    If localRecommendationEvaluation.EvaluationModelParameter Is Nothing Then
                        .Item(row, "EvalParam") = ""
                    Else
                        ' Detail is reloaded from the stored ID before its name is shown. The load
                        ' result is not checked.
                        localRecommendationEvaluation.EvaluationModelParameter.loadDetail(Data.EditModes.Edit, localRecommendationEvaluation.EvaluationModelParameter.ID)
                        .Item(row, "EvalParam") = localRecommendationEvaluation.EvaluationModelParameter.EvaluationModelParameterName
                    End If
                    If localRecommendationEvaluation.GrainGrade Is Nothing Then
                        .Item(row, "GrainGrade") = ""
                    Else
                        localRecommendationEvaluation.GrainGrade.loadDetail(Data.EditModes.Edit, localRecommendationEvaluation.GrainGrade.ID)
                        .Item(row, "GrainGrade") = localRecommendationEvaluation.GrainGrade.Description
                    End If
                    ' Set pHDesired for each scenario
                    .Item(row, "pHDesired") = localRecommendationEvaluation.Extra.pHDesired
                    Dim i As Integer
                    ' Scenarios 2 and up take the pH from Extra. The loop does not run when there
                    ' is only one scenario.
                    For i = 2 To scenarioCount
                        localRecommendationEvaluation(i).pHDesired = localRecommendationEvaluation.Extra.pHDesired
                    Next
                End If
            Next
            ' This guard skips the styling when no evaluation qualified. Without it the range
            ' would run from Rows.Fixed to a row before it.
            If .Rows.Count > .Rows.Fixed Then
                .GetCellRange(.Rows.Fixed, .Cols("EvalParam").Index, .Rows.Count - 1, .Cols("pHDesired").Index).StyleNew.BackColor = txtRecommendationName.BackColor
            End If
        End With
    End Sub

    ''' <summary>
    ''' Pages not listed here always pass.
    ''' </summary>
    Private Function validateWizardPage() As Boolean
        If wizard_Main.SelectedPage Is wpgLabTestResults Then
            Return validateWizardPageLabTestResults()
        ElseIf wizard_Main.SelectedPage Is wpgEvaluationTable Then
            Return validateWizardPageEvaluationTable()
        ElseIf wizard_Main.SelectedPage Is wpgTargetYield Then
            Return validateWizardPageTargetYield()
        ElseIf wizard_Main.SelectedPage Is wpgEvaluationModels Then
            Return validateWizardPageEvaluationModels()
        End If
        Return True
    End Function

    Private Function validateWizardPageLabTestResults() As Boolean
        If Not validaterecommendationName() Then
            txtRecommendationName.Focus()
            Return False
        End If
        If Not validateScenarioCount() Then
            txtScenarioCount.Focus()
            Return False
        End If
        ' The scenario is displayed only after both the name and the count are valid.
        displayScenario()
        Return True
    End Function

    Private Function validateWizardPageEvaluationTable() As Boolean
        ' Ensure that all lab test results have an evaluationID  (This test is sufficient to allow us to Save a Local Recommendation without getting an error)
        ' true unless there is a labTestResults which has no evaluation
        ' evaluationID = -1 is set if no evaluation applies
        ' Only run this if from NEXT from wpgEvaluationTable
        ' NOTE that the evaluationID will always be -1 for the first Evaluation Table displayed
        ' m_localRecommendation.localRecommendationEvaluationCollection will have an item for the first labTestResult

        ' Has an Evaluation Table been selected for each Lab Test?
        Dim localRecommendationEvaluation As localRecommendationEvaluation
        For Each localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            ' An EvaluationID of -1 means no table has been chosen, and the user cannot move on.
            If localRecommendationEvaluation.EvaluationID = -1 Then
                MsgBox("An Evaluation Table must be selected for each Lab Test")
                Return False
            End If
        Next

        ' May not use models for Lime Only - so if wizard_Main.WizardPages.Contains(wpgEvaluationModels) ensure that it not now
        m_dtEvalModels = m_localRecommendation.dtEvalModels
        ' The Evaluation Models page is dropped when no models apply. Otherwise it is put back
        ' directly after wpgTargetYield. The Contains checks stop it being removed or inserted
        ' twice.
        If m_dtEvalModels Is Nothing OrElse m_dtEvalModels.Rows.Count = 0 Then
            If wizard_Main.WizardPages.Contains(wpgEvaluationModels) Then
                wizard_Main.WizardPages.Remove(wpgEvaluationModels)
            End If
        Else
            ' Ensure wpgEvaluationModels is present
            If Not wizard_Main.WizardPages.Contains(wpgEvaluationModels) Then
                ' Add after  wpgTargetYield
                wizard_Main.WizardPages.Insert(wizard_Main.WizardPages.IndexOf(wpgTargetYield) + 1, wpgEvaluationModels)
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Requires a parameter for every evaluation and sets or clears grain grades by crop type.
    ''' </summary>
    Private Function validateWizardPageEvaluationModels() As Boolean
        ' Ensure that all evaluations with a BNS model have an evaluation and model parameter
        ' Set the default Grain Grade for a specific crops 
        Dim localRecommendationEvaluation As localRecommendationEvaluation
        If hasBNSModel() Then
            For Each localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                ' Every evaluation in the collection must have a parameter, not only those that
                ' use a BNS model.
                If localRecommendationEvaluation.EvaluationModelParameter Is Nothing Then
                    MsgBox("An Evaluation Model Parameter must be selected")
                    Return False
                End If
                If localRecommendationEvaluation.isGrainGradeCrop() Then
                    If localRecommendationEvaluation.GrainGrade Is Nothing Then
                        MsgBox("A Grain Grade must be selected")
                        Return False
                    End If
                ElseIf localRecommendationEvaluation.isGrainGradeHay() Then
                    ' If GrainGrade is required and not assigned then set to Hay Post-harvest
                    If localRecommendationEvaluation.GrainGrade Is Nothing Then
                        ' A fresh object is loaded by ID. If the load fails it is set back to
                        ' Nothing below, so no half-loaded grade is left on the evaluation.
                        localRecommendationEvaluation.GrainGrade = New Data.RALTEVIA_GrainGrade
                        ' Hay Post-harvest
                        If Not localRecommendationEvaluation.GrainGrade.loadDetail(Data.EditModes.Edit, c_defaultGrainGrade_Hay) Then
                            localRecommendationEvaluation.GrainGrade = Nothing
                        End If
                    End If
                Else
                    ' Crops that are neither grain nor hay have any grain grade cleared, so this
                    ' check changes data as well as validating it.
                    localRecommendationEvaluation.GrainGrade = Nothing
                End If
            Next
        End If
        Return True
    End Function

    Private Function validateWizardPageTargetYield() As Boolean
        If Not validateOtherNonTested() Then
            gbxOtherNonTested.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds one evaluation per new lab test in the group, with default target yields and crop
    ''' details for each scenario.
    ''' </summary>
    Private Sub addLabTestResults(ByVal labTestGroupID As Long)
        ' Create a row for each Lab Test Result in the Lab Test Group 
        ' for each Scenario in the Recommendation
        ' Include any Target Yields specified in "Other non-tested"
        ' The nett result at this point is that a recommendationLabTestResults_Get stored proc will be done for each Lab Test Result
        ' The user will use this info to select an evalTable for each Lab Test Result
        ' No need to refresh a potentially existing list of Lab Tests derived from a preceding local recommendation
        Dim labTest As New Data.LabTest(Data.LabTest.KeyCols.LabTestGroupID, labTestGroupID)
        Dim dt As DataTable = labTest.getListRows(Nothing)

        ' Without a list nothing is added.
        If dt Is Nothing Then
            Exit Sub
        End If
        ' Sort by ReportRef
        dt = m_dataUtil.SortDataTable(dt, "ReportRef", 0)

        Dim localRecommendationEvaluation As localRecommendationEvaluation

        For Each dr As DataRow In dt.Rows

            Dim labTestID As Long = dr("LabTestID")
            ' Lab tests already in the collection are skipped, so calling this again for the same
            ' group adds no duplicates and keeps existing entries as they are.
            Dim add As Boolean = True
            For Each localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                If localRecommendationEvaluation.LabTestID = labTestID Then
                    add = False
                    Exit For
                End If
            Next
            If add Then
                localRecommendationEvaluation = New localRecommendationEvaluation
                localRecommendationEvaluation.LabTestID = labTestID
                ' Test for duplicate analytes
                If localRecommendationEvaluation.LabTestAnalyteCollection Is Nothing Then
                    MsgBox("Duplicate Lab Test Analytes for Lab Test " & localRecommendationEvaluation.LabTest.ReportRef & " - ignoring Lab Test", MsgBoxStyle.Exclamation)
                Else
                    ' Now set localRecommendationEvaluation.targetYield for each scenario
                    ' targetYield default value to NULL if defaultTargetYield is not specified 
                    Dim scenario1, scenarioCount As Integer
                    scenarioCount = getScenarioCount()
                    For scenario1 = 1 To scenarioCount
                        Dim targetYield As Double
                        ' Non-numeric or blank default text leaves that scenario's targetYield
                        ' unset. The String to Double conversion depends on the text passing
                        ' IsNumeric first.
                        If IsNumeric(m_txtDefaultTargetYield(scenario1).Text) Then
                            targetYield = m_txtDefaultTargetYield(scenario1).Text
                            localRecommendationEvaluation(scenario1).targetYield = targetYield
                        End If
                        With localRecommendationEvaluation
                            ' Each scenario starts with the crop recorded on the lab test.
                            .Item(scenario1).cropID = .LabTest.CropID
                            .Item(scenario1).cropOther = .LabTest.CropOther
                            .Item(scenario1).cropVariety = .LabTest.CropVariety
                        End With
                    Next
                    ' Add the local recommendation evaluation
                    addLabTestAdd(localRecommendationEvaluation)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds the evaluation to the collection, then applies the form's default evaluation,
    ''' parameter, grain grade and desired pH.
    ''' </summary>
    Private Sub addLabTestAdd(ByVal localRecommendationEvaluation As localRecommendationEvaluation)
        m_localRecommendation.localRecommendationEvaluationCollection.Add(localRecommendationEvaluation)

        ' Defaults chosen on the form are copied onto each newly added evaluation.
        If m_evaluation IsNot Nothing Then
            localRecommendationEvaluation.EvaluationID = m_evaluation.EvaluationID
        End If

        If m_evaluationModelParameter IsNot Nothing Then
            If localRecommendationEvaluation.EvaluationModelParameter Is Nothing Then
                ' A separate instance is loaded by ID for each evaluation, so no two evaluations
                ' share the default parameter object.
                localRecommendationEvaluation.EvaluationModelParameter = New Data.EvaluationModelParameter
            End If
            localRecommendationEvaluation.EvaluationModelParameter.loadDetail(Data.EditModes.Edit, m_evaluationModelParameter.ID)
        End If
        If m_RALTEVIA_GrainGrade IsNot Nothing Then
            If localRecommendationEvaluation.GrainGrade Is Nothing Then
                localRecommendationEvaluation.GrainGrade = New Data.RALTEVIA_GrainGrade
            End If
            localRecommendationEvaluation.GrainGrade.loadDetail(Data.EditModes.Edit, m_RALTEVIA_GrainGrade.ID)
        End If
        ' For simplicity the other local Recommendation Evaluation nodes will be set when Switching Recommendations or Saving
        ' See saveRecommendation and saveMultipleRecommendations
        localRecommendationEvaluation.Extra.pHDesired = getpHDesired()

    End Sub

End Class
