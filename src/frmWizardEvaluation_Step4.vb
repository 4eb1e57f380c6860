' Handles the fourth wizard step: recommendation name, number of scenarios (1 to 3), desired pH,
' target yields per scenario, optional settings for other non-tested results, and the choice of
' evaluation model parameter and grain grade. Validating and Validated handlers check a box's text
' and set or clear its erpDetail error. On success they push the value into every
' localRecommendationEvaluation in m_localRecommendation, indexed by scenario 1 to 3.
' getScenarioCount bounds those loops and returns 0 for bad input, which turns them into no-ops.
' Chosen values are written with SaveSetting as defaults for later runs.
Imports SoilMate.Data

Partial Public Class frmWizardEvaluation
    Inherits System.Windows.Forms.Form

    Private Sub chkOtherNonTested_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOtherNonTested.CheckedChanged
        ' The other non-tested group box follows the check box, and its details are redrawn.
        gbxOtherNonTested.Enabled = chkOtherNonTested.Checked
        displayOtherDetails()
    End Sub
#Region "Validation and Displaying Data"
    ''' <summary>
    ''' None of the Validating handlers set e.Cancel, so a bad entry only shows the error icon and
    ''' focus may still leave the box.
    ''' </summary>
    Private Sub txtRecommendationName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRecommendationName.Validating
        validaterecommendationName()
    End Sub
    Private Sub text_pHDesired_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_pHDesired.Validated
        ' Runs after validation; the new pH overwrites every scenario of every result, and reading
        ' it also stores it as a saved setting.
        If validatepHDesired() Then
            Dim pH As Double = getpHDesired()

            Dim scenarioCount As Integer = getScenarioCount()
            For Each result As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                For scenario As Integer = 1 To scenarioCount
                    result(scenario).pHDesired = pH
                Next
            Next

            showEvaluationModelParameters()
        End If
    End Sub

    Private Sub txtOtherTargetYield1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOtherTargetYield1.Validating
        ' Each of the three boxes passes its own scenario index, which selects the box in
        ' m_txtOtherTargetYield.
        validateOtherNonTestedScenario(1)
    End Sub
    Private Sub txtOtherTargetYield2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOtherTargetYield2.Validating
        validateOtherNonTestedScenario(2)
    End Sub
    Private Sub txtOtherTargetYield3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOtherTargetYield3.Validating
        validateOtherNonTestedScenario(3)
    End Sub

    Private Sub txtDefaultTargetYield1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDefaultTargetYield1.Validating
        ' Same mapping for the default yields through m_txtDefaultTargetYield.
        validateDefaultTargetYield(1)
    End Sub
    Private Sub txtDefaultTargetYield2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDefaultTargetYield2.Validating
        validateDefaultTargetYield(2)
    End Sub
    Private Sub txtDefaultTargetYield3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDefaultTargetYield3.Validating
        validateDefaultTargetYield(3)
    End Sub
    Private Function validaterecommendationName() As Boolean
        If Not DataUtil.validateString(txtRecommendationName.Text, False) Then
            ' Selecting the whole text lets the user retype it at once.
            txtRecommendationName.Select(0, txtRecommendationName.Text.Length)
            erpDetail.SetError(txtRecommendationName, "Recommendation name must be entered" & ControlChars.NewLine & _
                             m_dataUtil.lastError)
            Return False
        End If

        erpDetail.SetError(txtRecommendationName, "")
        ' With m_wizardName "W" and the name "North", the caption becomes "W: North".
        Text = m_wizardName & ": " & txtRecommendationName.Text
        Return True
    End Function
    Private Function validateScenarioCount() As Boolean
        validateScenarioCount = False
        Dim scenarioCount As Long = getScenarioCount()
        ' 0 is how getScenarioCount reports text that is not a count from 1 to 3.
        If scenarioCount = 0 Then
            txtScenarioCount.Select(0, txtScenarioCount.Text.Length)
            erpDetail.SetError(txtScenarioCount, "Scenario must be a number between 1 and 3")
            validateScenarioCount = False
        Else
            erpDetail.SetError(txtScenarioCount, "")
            validateScenarioCount = True
        End If
        ' displayScenario runs whether or not the count is valid and shows 0 as a single scenario.
        displayScenario()
    End Function
    Private Function getScenarioCount() As Long
        getScenarioCount = 0
        Try
            ' "2" gives 2, "4" gives 0, "abc" makes CLng throw and gives 0, and "2.6" is rounded
            ' by CLng to 3.
            getScenarioCount = CLng(txtScenarioCount.Text)
            If getScenarioCount < 1 OrElse getScenarioCount > 3 Then
                getScenarioCount = 0
            End If
        Catch ex As Exception
            getScenarioCount = 0
        End Try
    End Function

    Private Function validatepHDesired() As Boolean
        If Not m_dataUtil.validateDouble(text_pHDesired.Text, False, True) Then
            text_pHDesired.Select(0, text_pHDesired.Text.Length)
            erpDetail.SetError(text_pHDesired, "Invalid pH desired" & ControlChars.NewLine & _
                             m_dataUtil.lastError)
            Return False
        End If

        erpDetail.SetError(text_pHDesired, "")
        Return True
    End Function
    Private Function getpHDesired() As Double
        Dim ls As String
        Try
            getpHDesired = CDbl(text_pHDesired.Text)
        Catch ex As Exception
            ' Falls back to 5.5 when the text cannot be converted.
            getpHDesired = 5.5
        End Try

        ls = CStr(getpHDesired)
        ' Every call saves the value, so reading the pH also updates the stored phDesired setting
        ' under this form's name.
        SaveSetting(ApplicationTitle, Me.Name, "phDesired", ls)
    End Function

    Private Function validateOtherNonTested() As Boolean
        ' When the check box is on, each scenario yield up to the count must be valid, the first
        ' bad box gets focus, and a paddock section must be chosen.
        If chkOtherNonTested.Checked Then
            Dim scenarioCount As Long = getScenarioCount()

            For scenario As Integer = 1 To scenarioCount
                If Not validateOtherNonTestedScenario(scenario) Then
                    m_txtOtherTargetYield(scenario).Focus()
                    Return False
                End If
            Next

            If m_otherPaddockSection Is Nothing Then
                erpDetail.SetError(txtOtherPaddockSection, "A Paddock Section must be selected")
                Return False
            End If
        End If

        ' Reached when unchecked or valid, clearing any earlier paddock section error.
        erpDetail.SetError(txtOtherPaddockSection, "")
        Return True
    End Function
    Private Function validateOtherNonTestedScenario(ByVal scenario As Integer) As Boolean
        ' When the check box is off nothing is checked and True is returned, though the scenario's
        ' error is still cleared below.
        If chkOtherNonTested.Checked Then
            Dim scenarioCount As Long = getScenarioCount()

            If Not m_dataUtil.validateDouble(m_txtOtherTargetYield(scenario).Text, False, True) Then
                m_txtOtherTargetYield(scenario).Select(0, m_txtOtherTargetYield(scenario).Text.Length)
                erpDetail.SetError(m_txtOtherTargetYield(scenario), "Invalid Target Yield" & ControlChars.NewLine & _
                                 m_dataUtil.lastError)
                Return False
            End If
        End If

        validatedOtherNonTestedScenario(scenario)
        Return True
    End Function
    Private Sub validatedOtherNonTestedScenario(ByVal scenario As Integer)
        erpDetail.SetError(m_txtOtherTargetYield(scenario), "")

        If chkOtherNonTested.Checked Then
            ' The text has just passed validateDouble, which this CDbl relies on.
            Dim req_txtOtherTargetYield As Double = CDbl(m_txtOtherTargetYield(scenario).Text)
            For Each result As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                ' Only results flagged otherNonTested take this yield.
                If result.otherNonTested Then result.Item(scenario).targetYield = req_txtOtherTargetYield
            Next
        End If
    End Sub

    Private Function validateDefaultTargetYield(ByVal scenario As Integer) As Boolean
        If Not m_dataUtil.validateDouble(m_txtDefaultTargetYield(scenario).Text, True, True) Then
            m_txtDefaultTargetYield(scenario).Select(0, m_txtDefaultTargetYield(scenario).Text.Length)
            erpDetail.SetError(m_txtDefaultTargetYield(scenario), "Invalid Target Yield" & ControlChars.NewLine & _
                             m_dataUtil.lastError)
            Return False
        End If

        validatedDefaultTargetYield(scenario)
        Return True
    End Function
    Private Sub validatedDefaultTargetYield(ByVal scenario As Integer)
        erpDetail.SetError(m_txtDefaultTargetYield(scenario), "")
        ' Only numeric text is applied; otherwise the results keep their yields and
        ' showTargetYields is not called.
        If IsNumeric(m_txtDefaultTargetYield(scenario).Text) Then
            Dim req_txtDefaultTargetYield As Double = CDbl(m_txtDefaultTargetYield(scenario).Text)
            For Each result As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                ' The default yield goes to every result, including otherNonTested ones, so
                ' entering it after an other yield overwrites that yield for the same scenario.
                result.Item(scenario).targetYield = req_txtDefaultTargetYield
            Next
            showTargetYields()
        End If
    End Sub

    Private Sub displayScenario()
        ' if bulkScenario as more than 1
        ' then enable extra text to allow changes, else disable and ensure the title is set to default
        'if not in bulk mode make then invisible
        Dim scenarioCount As Integer = getScenarioCount()
        ' The first other yield box stays visible for any count.
        txtOtherTargetYield1.Visible = True

        Select Case scenarioCount
            Case 2
                'those displayed if bulkscenario = 2
                txtScenariosSuffix1.Visible() = True
                txtScenariosSuffix2.Visible = True
                txtScenariosSuffix3.Visible = False
                txtOtherTargetYield2.Visible = True
                txtOtherTargetYield3.Visible = False

            Case 3

                txtScenariosSuffix1.Visible = True
                txtScenariosSuffix2.Visible = True
                txtScenariosSuffix3.Visible = True
                txtOtherTargetYield2.Visible = True
                txtOtherTargetYield3.Visible = True

            ' Any count but 2 or 3, including the 0 for invalid text, is shown as one scenario
            ' with the suffix boxes hidden.
            Case Else
                scenarioCount = 1
                txtScenariosSuffix1.Visible = False
                txtScenariosSuffix2.Visible = False
                txtScenariosSuffix3.Visible = False
                txtOtherTargetYield2.Visible = False
                txtOtherTargetYield3.Visible = False

        End Select
        ' Singular or plural label follows the effective count.
        If scenarioCount = 1 Then
            lblScenarioSuffix.Visible = False
            lblOtherTargetYield.Text = "Target Yield"
        Else
            lblScenarioSuffix.Visible = True
            lblOtherTargetYield.Text = "Target Yields"
        End If

        ' Blank suffix names get defaults even when hidden, so they are filled in once the count
        ' is raised.
        If txtScenariosSuffix1.Text.Trim = "" Then txtScenariosSuffix1.Text = "Scenario A"
        If txtScenariosSuffix2.Text.Trim = "" Then txtScenariosSuffix2.Text = "Scenario B"
        If txtScenariosSuffix3.Text.Trim = "" Then txtScenariosSuffix3.Text = "Scenario C"

    End Sub
#End Region

#Region "Evaluation Model / RALTEVIA GrainGrade"

    Private Sub button_SelectEvalModelParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectEvalModelParameter.Click
        selectEvalModelParameter()
    End Sub
    Private Sub button_selectGrainGrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectGrainGrade.Click
        selectGrainGrade()
    End Sub
    Private Sub selectEvalModelParameter()
        Dim dialogueResult As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim newID As Object
        Dim defaultID As Object = Nothing
        Dim d As frmListSelection
        Dim tempobject As Data.EvaluationModelParameter = New Data.EvaluationModelParameter

        ' The current parameter is reloaded so the dialog can preselect it; if that load fails, a
        ' fresh object is used with no default.
        If m_evaluationModelParameter IsNot Nothing Then
            If tempobject.loadDetail(EditModes.Edit, m_evaluationModelParameter.ID) Then
                defaultID = m_evaluationModelParameter.ID
            Else
                tempobject = New Data.EvaluationModelParameter
            End If
        End If

        ' The list gets an adviser collection keyed on the current user's adviser ID.
        d = New frmListSelection(tempobject, defaultID, New AdviserEvaluationModelParameter(AdviserEvaluationModelParameter.KeyCols.AdviserID, g_currentUserAdviserID), False)

        dialogueResult = d.ShowDialog
        ' ID is read before the dialog is disposed.
        newID = d.ID
        d.Dispose()

        If dialogueResult = Windows.Forms.DialogResult.OK Then
            ' Both selections are cleared first, so a failed load below leaves them empty rather
            ' than holding the old values.
            text_DefaultEvalModelParameter.Text = ""
            m_evaluationModelParameter = Nothing
            text_DefaultGrainGrade.Text = ""
            m_RALTEVIA_GrainGrade = Nothing

            If tempobject.loadDetail(EditModes.Edit, newID) Then
                text_DefaultEvalModelParameter.Text = tempobject.EvaluationModelParameterName
                m_evaluationModelParameter = tempobject

                ' Grain grade follows from the parameter's GrainGradeID; a blank ID or a failed
                ' load leaves no grade.
                If m_evaluationModelParameter IsNot Nothing AndAlso Not DataUtil.isBlank(m_evaluationModelParameter.GrainGradeID) Then
                    Dim tempObject2 As New RALTEVIA_GrainGrade
                    If tempObject2.loadDetail(EditModes.Edit, m_evaluationModelParameter.GrainGradeID) Then
                        text_DefaultGrainGrade.Text = tempObject2.Description
                        m_RALTEVIA_GrainGrade = tempObject2
                    End If
                End If

                For Each result As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                    ' Each result keeps its own parameter object, loaded by ID, and does not share
                    ' m_evaluationModelParameter.
                    If result.EvaluationModelParameter Is Nothing Then result.EvaluationModelParameter = New EvaluationModelParameter
                    ' Results already on this parameter ID are skipped, so their grain grade is
                    ' left as it was.
                    If result.EvaluationModelParameter.ID <> m_evaluationModelParameter.ID Then
                        result.EvaluationModelParameter.loadDetail(EditModes.Edit, m_evaluationModelParameter.ID)
                        ' Only grain-grade crops get a grade, a new object loaded by ID and
                        ' dropped if that load fails; other results are cleared.
                        If result.isGrainGradeCrop AndAlso m_RALTEVIA_GrainGrade IsNot Nothing Then
                            result.GrainGrade = New RALTEVIA_GrainGrade
                            If Not result.GrainGrade.loadDetail(EditModes.Edit, m_RALTEVIA_GrainGrade.ID) Then
                                result.GrainGrade = Nothing
                            End If
                        Else
                            result.GrainGrade = Nothing
                        End If
                    End If

                Next
                showEvaluationModelParameters()
                SaveSetting(ApplicationTitle, "System", "DefaultEvaluationModelParameterID", CStr(m_evaluationModelParameter.ID))

                ' An empty string is stored when no grain grade applies, so the saved default does
                ' not keep an old grade.
                If m_RALTEVIA_GrainGrade Is Nothing Then
                    SaveSetting(ApplicationTitle, "System", "DefaultGrainGradeID", "")
                Else
                    SaveSetting(ApplicationTitle, "System", "DefaultGrainGradeID", CStr(m_RALTEVIA_GrainGrade.ID))
                End If


            End If

        End If
    End Sub
    Private Sub selectGrainGrade()
        Dim dialogueResult As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim newID As Object
        Dim defaultID As Object = Nothing
        Dim d As frmListSelection
        Dim tempObject As New Data.RALTEVIA_GrainGrade

        ' The current grade is preselected only if it still loads.
        If m_RALTEVIA_GrainGrade IsNot Nothing Then
            If tempObject.loadDetail(EditModes.Edit, m_RALTEVIA_GrainGrade.ID) Then
                defaultID = m_RALTEVIA_GrainGrade.ID
            Else
                tempObject = New Data.RALTEVIA_GrainGrade
            End If
        End If

        ' No collection object is passed to this dialog.
        d = New frmListSelection(tempObject, defaultID, Nothing, False)

        dialogueResult = d.ShowDialog
        newID = d.ID
        d.Dispose()

        If dialogueResult = Windows.Forms.DialogResult.OK Then
            ' If the chosen grade fails to load, the current grade and the results stay unchanged.
            If tempObject.loadDetail(EditModes.Edit, newID) Then
                text_DefaultGrainGrade.Text = tempObject.Description
                m_RALTEVIA_GrainGrade = tempObject

                For Each result As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                    ' Grain-grade crops move to the new grade, reusing their object and reloading
                    ' only when the ID differs; other results have the grade removed.
                    If result.isGrainGradeCrop Then
                        If result.GrainGrade Is Nothing Then result.GrainGrade = New RALTEVIA_GrainGrade
                        If result.GrainGrade.ID <> m_RALTEVIA_GrainGrade.ID Then
                            result.GrainGrade.loadDetail(EditModes.Edit, m_RALTEVIA_GrainGrade.ID)
                        End If
                    Else
                        result.GrainGrade = Nothing
                    End If
                Next

                showEvaluationModelParameters()
            End If
        End If
    End Sub
#End Region

End Class
