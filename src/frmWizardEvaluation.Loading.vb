' This part of a wizard form builds an evaluation for one lab test group: its Load handler reads
' stored defaults, loads the group, and fills in shared details before the first page appears.
' Defaults for the evaluation model parameter and grain grade come from saved settings and are
' applied only when their records load. Later steps all read the evaluations held in
' m_localRecommendation: populateOtherDetails decides whether they share one paddock and zone,
' allocatePaddockSectionArea relies on that result, and displayRecommendationName builds the
' title. Next and Finish both validate the current page; Finish adds back the finalise page that
' Load removed, saves, and closes the form with OK.
Partial Public Class frmWizardEvaluation
    Inherits System.Windows.Forms.Form

    Private m_labTestGroup As New Data.LabTestGroup

    ''' <summary>
    ''' Fixed to the RALTEVIA recommendation type; its evaluation collection is what every loop and
    ''' grid in this part iterates.
    ''' </summary>
    Private m_localRecommendation As New Recommendation.localRecommendation(Recommendation.RecommendationTypes.RALTEVIA)
    Private m_dataUtil As New Data.DataUtil

    Private m_otherSeasonYear As New Data.SeasonYear

    ''' <summary>
    ''' Declared with upper bound 3 (indices 0 to 3), but Load fills only 1 to 3, so index 0 stays
    ''' Nothing and the arrays are used 1-based.
    ''' </summary>
    Private m_txtOtherTargetYield(3) As TextBox
    Private m_txtDefaultTargetYield(3) As TextBox

    ''' <summary>
    ''' WithEvents lets handlers bound with Handles m_generate receive this object's events.
    ''' </summary>
    Private WithEvents m_generate As Recommendation.Generate

    ''' <summary>
    ''' The constructor only stores the group ID; all data loading waits for the Load event, which
    ''' reads m_labTestGroupID.
    ''' </summary>
    Public Sub New(ByVal labTestGroupID As Long)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_labTestGroupID = labTestGroupID
        Icon = g_iconRecommendation

    End Sub

    Private Sub frmWizardEvaluation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Keeps the designer caption before displayRecommendationName appends the recommendation
        ' name, so the title can be rebuilt from this base.
        m_wizardName = Text

        ' Remove the finalise page
        wizard_Main.WizardPages.Remove(wpgFinalise)

        m_txtOtherTargetYield(1) = txtOtherTargetYield1
        m_txtOtherTargetYield(2) = txtOtherTargetYield2
        m_txtOtherTargetYield(3) = txtOtherTargetYield3

        m_txtDefaultTargetYield(1) = txtDefaultTargetYield1
        m_txtDefaultTargetYield(2) = txtDefaultTargetYield2
        m_txtDefaultTargetYield(3) = txtDefaultTargetYield3

        ' Add scenarios
        txtScenarioCount.Text = 1
        ' The scenario count is set to 1 first so displayScenario starts from a single scenario.
        displayScenario()

        text_DefaultEvalModelParameter.Text = ""
        text_DefaultGrainGrade.Text = ""

        ' Set up default grain grades
        ' Check the database
        Dim evaluationModelParameterID As String
        ' GetSetting returns the empty default when nothing is stored, which fails validateLong
        ' and leaves no default parameter.
        evaluationModelParameterID = GetSetting(ApplicationTitle(), "System", "DefaultEvaluationModelParameterID", "")

        Dim evaluationModelParameter As Data.EvaluationModelParameter

        If m_dataUtil.validateLong(evaluationModelParameterID, False, False) Then
            evaluationModelParameter = New Data.EvaluationModelParameter
            ' The field and text are set only when the record loads, so a stale stored ID leaves
            ' the box blank and m_evaluationModelParameter unchanged.
            If evaluationModelParameter.loadDetail(Data.EditModes.Edit, evaluationModelParameterID) Then
                text_DefaultEvalModelParameter.Text = evaluationModelParameter.EvaluationModelParameterName
                m_evaluationModelParameter = evaluationModelParameter
            End If
        End If

        Dim raltevia_GrainGradeID As Integer

        Dim selectRALTEVIA_GrainGrade As New Data.RALTEVIA_GrainGrade
        Dim selectRALTEVIA_GrainGradeID As String

        selectRALTEVIA_GrainGradeID = GetSetting(ApplicationTitle(), "System", "DefaultGrainGradeID", "")

        ' Grain grade precedence: a stored setting wins, then the default parameter's
        ' GrainGradeID, otherwise the object is cleared so no load is tried. For example, a
        ' setting of 12 loads grade 12 even if the parameter names grade 7.
        If m_dataUtil.validateLong(selectRALTEVIA_GrainGradeID, False, False) Then
            raltevia_GrainGradeID = CLng(selectRALTEVIA_GrainGradeID)
        ElseIf (Not m_evaluationModelParameter Is Nothing) AndAlso (Not Data.DataUtil.isBlank(m_evaluationModelParameter.GrainGradeID)) Then
            raltevia_GrainGradeID = m_evaluationModelParameter.GrainGradeID
        Else
            selectRALTEVIA_GrainGrade = Nothing
        End If

        If Not selectRALTEVIA_GrainGrade Is Nothing Then
            If selectRALTEVIA_GrainGrade.loadDetail(Data.EditModes.Edit, raltevia_GrainGradeID) Then
                text_DefaultGrainGrade.Text = selectRALTEVIA_GrainGrade.Description
                m_RALTEVIA_GrainGrade = selectRALTEVIA_GrainGrade
            End If
        End If

        ' Set up default pH
        text_pHDesired.Text = GetSettingDouble(ApplicationTitle(), Name, "phDesired", 5.5)

        ' Set up the lab test group
        m_labTestGroup = New Data.LabTestGroup
        ' Loaded again here with the ID saved by the constructor, replacing the instance made at
        ' field initialisation.
        m_labTestGroup.loadDetail(Data.EditModes.Edit, m_labTestGroupID)

        ' Set up the recommnedation
        addLabTestResults(m_labTestGroupID)

        ' Set up "other" and non-tested samples
        chkOtherNonTested.Checked = False
        ' The "other" group stays disabled while its checkbox is unchecked.
        gbxOtherNonTested.Enabled = False
        ' This must run before allocatePaddockSectionArea, which returns at once when
        ' m_otherPaddock is Nothing.
        populateOtherDetails()

        ' Allocate paddock sections area
        allocatePaddockSectionArea()

        ' Set recommendation name and title
        displayRecommendationName()

        ' Display the first wizard page
        showLabTestResults()

    End Sub

    Private Sub wizard_Main_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.NextButtonClick

        ' Validate page
        If Not validateWizardPage() Then
            ' Cancelling the event keeps the wizard on the current page until validation passes.
            e.Cancel = True
            Return
        End If

    End Sub

    Private Sub wizard_Main_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.CancelButtonClick

        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub wizard_Main_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick

        ' Validate page
        If Not validateWizardPage() Then
            ' Returning without setting DialogResult leaves the form open on the current page.
            Return
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The finalise page removed in Load is added back and selected, so it is shown, under a
        ' wait cursor, while the save runs.
        wizard_Main.WizardPages.Add(wpgFinalise)
        wizard_Main.SelectedPage = wpgFinalise

        saveEvaluation()

        Windows.Forms.Cursor.Current = Cursors.Default

        ' Setting DialogResult on a modal form closes it and reports success to the caller.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub wizard_Main_WizardPageChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles wizard_Main.WizardPageChanged

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Select Case True runs the first branch whose page matches; pages without a branch only
        ' toggle the cursor.
        Select Case True
            Case (e.NewPage Is wpgLabTestResults)
                showLabTestResults()
            Case (e.NewPage Is wpgEvaluationTable)
                showEvaluationTables()
            Case (e.NewPage Is wpgTargetYield)
                showTargetYields()
            Case (e.NewPage Is wpgEvaluationModels)
                showEvaluationModels()
        End Select

        If (e.NewPage Is wizard_Main.WizardPages(wizard_Main.WizardPages.Count - 1)) And (wizard_Main.WizardPages.Count > 1) Then
        End If

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' One object per level is reused and reloaded only when the next evaluation's ID differs from
    ''' the one held. A differing zone or paddock clears its flag for good, so sections in zones 1,
    ''' 1, 2 end with sameManagementZone False.
    ''' </summary>
    Private Sub populateOtherDetails()

        ' Find out if all values in the recommendation is the same paddock

        Dim paddock As Data.Paddock = Nothing
        Dim samePaddock As Boolean = True

        Dim managementZone As Data.ManagementZone = Nothing
        Dim sameManagementZone As Boolean = True

        Dim paddockSection As Data.PaddockSection = Nothing

        For Each ler As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection

            ' Paddock Section
            If paddockSection Is Nothing Then
                paddockSection = New Data.PaddockSection
                paddockSection.loadDetail(Data.EditModes.Edit, ler.LabTest.PaddockSectionID)
            Else
                If paddockSection.ID <> ler.LabTest.PaddockSectionID Then
                    paddockSection.loadDetail(Data.EditModes.Edit, ler.LabTest.PaddockSectionID)
                End If
            End If

            ' Management Zone
            If managementZone Is Nothing Then
                managementZone = New Data.ManagementZone
                managementZone.loadDetail(Data.EditModes.Edit, paddockSection.ManagementZoneID)
            Else
                If managementZone.ID <> paddockSection.ManagementZoneID Then
                    managementZone.loadDetail(Data.EditModes.Edit, paddockSection.ManagementZoneID)
                    sameManagementZone = False
                End If
            End If

            ' Paddock
            If paddock Is Nothing Then
                paddock = New Data.Paddock
                paddock.loadDetail(Data.EditModes.Edit, managementZone.PaddockID)
            Else
                If paddock.ID <> managementZone.PaddockID Then
                    paddock.loadDetail(Data.EditModes.Edit, managementZone.PaddockID)
                    samePaddock = False
                End If
            End If

        Next

        ' All three are reset first so a repeated call leaves no earlier result; the paddock
        ' section is never set here.
        m_otherPaddock = Nothing
        m_otherManagementZone = Nothing
        m_otherPaddockSection = Nothing

        ' Update other with paddock
        If samePaddock Then

            ' The paddock is kept only when every evaluation shares it, and the zone only when
            ' they also share one zone.
            m_otherPaddock = New Data.Paddock(Data.Paddock.KeyCols.FarmID, paddock.FarmID)
            m_otherPaddock.loadDetail(Data.EditModes.Edit, paddock.ID)

            If sameManagementZone Then
                m_otherManagementZone = New Data.ManagementZone(Data.ManagementZone.KeyCols.PaddockID, paddock.ID)
                m_otherManagementZone.loadDetail(Data.EditModes.Edit, managementZone.ID)
            End If

        End If

    End Sub

    Private Sub allocatePaddockSectionArea()

        ' Put all the indexies that have no area into array
        ' If paddock area <= sum of all paddock section areas then exit
        ' Put an area for the indexes in the array by
        ' (paddock area - sum _
        '   (paddock section areas)) / count of paddock to allocation

        ' Check if "other"
        If m_otherPaddock Is Nothing Then Return
        ' Appending "" makes a Nothing and an empty area both compare as blank, so a paddock with
        ' no area gets no allocation.
        If (m_otherPaddock.Area & "") = "" Then Return

        Dim paddockSectionAreaSum As Double = 0
        Dim emptyPaddockSectionAreaArray As New ArrayList
        Dim countedPaddockSections As New Hashtable

        For Each ler As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            ' Several lab tests can share a paddock section, so each section is counted once.
            If countedPaddockSections.ContainsKey(ler.PaddockSection.ID) Then Continue For
            countedPaddockSections.Add(ler.PaddockSection.ID, Nothing)
            If (ler.PaddockSection.Area & "") = "" Then
                emptyPaddockSectionAreaArray.Add(ler.PaddockSection)
            Else
                paddockSectionAreaSum += ler.PaddockSection.Area
            End If
        Next

        ' Nothing to fill when every section already has an area; sections with an area only feed
        ' the sum.
        If emptyPaddockSectionAreaArray.Count = 0 Then Return

        ' Check total paddock section area is less than or equal to the paddock area
        If (m_otherPaddock.Area <= paddockSectionAreaSum) Then Return

        ' The space not yet used is split evenly over the blank sections. For example, a 100
        ' paddock with sections of 30, blank and blank gives (100 - 30) / 2 = 35.
        Dim defaultPaddockSectionArea As Double = (m_otherPaddock.Area - paddockSectionAreaSum) / emptyPaddockSectionAreaArray.Count
        ' Format rounds to two decimals as a string, which is converted back into the Double.
        defaultPaddockSectionArea = Format(defaultPaddockSectionArea, "0.00")

        ' Update the paddock section area and update its area
        For Each paddockSection As Data.PaddockSection In emptyPaddockSectionAreaArray
            ' Each section is reloaded by its ID before the new area is set and saved; a failed
            ' save is reported and the loop goes on with the rest.
            paddockSection.loadDetail(Data.EditModes.Edit, (paddockSection.ID))
            paddockSection.Area = defaultPaddockSectionArea
            If Not paddockSection.updateDetail(Nothing) Then
                MsgBox("Error updating Paddock Section to default area (" & defaultPaddockSectionArea & ") - " & paddockSection.LastError, MsgBoxStyle.Exclamation)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds "sample types - growing year", with distinct sample types joined by ", " and the year
    ''' taken from the season year of the first evaluation's management zone. Hashtable key order is
    ''' not insertion order, so the order of the sample types is not fixed.
    ''' </summary>
    Private Sub displayRecommendationName()

        ' Loop through the lab test and get the sample types
        Dim recommendationName As String = ""
        Dim hashSampleType As New Hashtable

        For Each ler As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            Dim sampleType As String = ler.SampleTypeText
            ' A Hashtable returns Nothing for a missing key, so each sample type is added once.
            If hashSampleType(sampleType) Is Nothing Then
                hashSampleType.Add(sampleType, sampleType)
            End If
        Next

        Dim sep As String = ""
        For Each sampleType As String In hashSampleType.Keys
            recommendationName &= sep & sampleType
            sep = ", "
        Next

        ' Get the management zone
        Dim mz As New Data.ManagementZone
        ' Only the first evaluation's zone is used for the growing year.
        mz.loadDetail(Data.EditModes.Edit, m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection.ManagementZoneID)

        Dim sy As New Data.SeasonYear
        sy.loadDetail(Data.EditModes.Edit, mz.SeasonYearID)

        recommendationName &= " - " & sy.GrowingYear

        txtRecommendationName.Text = recommendationName
        Text = m_wizardName & ": " & recommendationName

    End Sub

    ''' <summary>
    ''' The grid is sized to its fixed rows plus one row per evaluation, and writing begins at row
    ''' 1, in collection order.
    ''' </summary>
    Private Sub showLabTestResults()

        Dim dataRow As Integer = 1

        With grdLabTests
            .Rows.Count = .Rows.Fixed + m_localRecommendation.localRecommendationEvaluationCollection.Count

            For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection

                .Item(dataRow, "ReportRef") = localRecommendationEvaluation.LabTest.ReportRef
                ' The test type ID is turned into its display name by looking up the TestType
                ' reference's Name column.
                .Item(dataRow, "TestType") = m_dataUtil.getRefText("TestType", localRecommendationEvaluation.LabTest.TestTypeID, "Name")
                .Item(dataRow, "SampleType") = localRecommendationEvaluation.SampleTypeText
                .Item(dataRow, "PlantMaterial") = localRecommendationEvaluation.PlantMaterialText
                .Item(dataRow, "PaddockSection") = localRecommendationEvaluation.ToString
                .Item(dataRow, "PlantingDate") = localRecommendationEvaluation.PlantingDateText
                .Item(dataRow, "EmergenceDate") = localRecommendationEvaluation.EmergenceDateText
                .Item(dataRow, "SampleDate") = localRecommendationEvaluation.SampleDateText
                .Item(dataRow, "Crop") = localRecommendationEvaluation.Extra.CropText

                dataRow += 1
            Next

        End With

    End Sub

    Private Sub showEvaluationTables()

        Dim dataRow As Integer = 1

        With grdEvaluationTables

            .Rows.Count = .Rows.Fixed + m_localRecommendation.localRecommendationEvaluationCollection.Count
            ' The Evaluation cells from the first data row to the last take the recommendation
            ' name box's background colour.
            .GetCellRange(.Rows.Fixed, .Cols("Evaluation").Index, .Rows.Count - 1, .Cols("Evaluation").Index).StyleNew.BackColor = txtRecommendationName.BackColor

            For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection

                .Item(dataRow, "ReportRef") = localRecommendationEvaluation.LabTest.ReportRef
                .Item(dataRow, "SampleType") = localRecommendationEvaluation.SampleTypeText
                .Item(dataRow, "PlantMaterial") = localRecommendationEvaluation.PlantMaterialText
                .Item(dataRow, "PaddockSection") = localRecommendationEvaluation.ToString
                .Item(dataRow, "Crop") = localRecommendationEvaluation.Extra.CropText

                ' An evaluation not chosen yet shows as an empty cell, not Nothing.
                If localRecommendationEvaluation.Evaluation Is Nothing Then
                    .Item(dataRow, "Evaluation") = ""
                Else
                    .Item(dataRow, "Evaluation") = localRecommendationEvaluation.Evaluation.EvaluationName
                End If

                dataRow += 1

            Next

        End With

    End Sub

End Class
