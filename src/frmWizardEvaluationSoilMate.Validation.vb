' Validates each page of the evaluation wizard and copies the user's choices into a
' localRecommendationSoilMate before saving. validateWizardPage picks a page validator from the
' selected wizard page. Each page validator runs all of its field checks. Each field check sets or
' clears a message for its control on the shared error_Detail provider, so several problems can
' show at once. Grain validation first calls isGrainMultipleDepth, which may fill in default
' target yield and protein before those fields are checked. A separate handler maps the two phases
' of generation onto one progress bar.
Imports System.Data.Linq.SqlClient
Imports SoilMate.Data
Imports SoilMate.Recommendation.localRecommendation

Partial Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form


#Region "Save"

    ''' <summary>
    ''' Copies the chosen location and location soil into the recommendation, then stores both as
    ''' the defaults for the next time the form opens.
    ''' </summary>
    Private Sub saveDetaiLocation(ByVal localRecommendationSoilMate As SoilMate.Recommendation.localRecommendationSoilMate)
        'get the latest information from the screen
        localRecommendationSoilMate.LocationID = Nothing
        localRecommendationSoilMate.LocationSoilID = Nothing

        If Not m_location Is Nothing Then
            localRecommendationSoilMate.LocationID = m_location.ID
            ' The soil ID is set only when a location exists and the soil combo passes validation;
            ' otherwise it stays Nothing.
            If DataUtil.validateCombo(combo_LocationSoil, False) Then
                localRecommendationSoilMate.LocationSoilID = DataUtil.convNullableInteger(combo_LocationSoil.SelectedValue)
            End If
        End If
        ' Save Location, soil values for default next time                
        Try
            ' SaveSetting writes to the per-user VB settings store under this form's name. If
            ' m_location is Nothing, reading m_location.ID throws, the empty Catch absorbs it, and
            ' neither default is written.
            SaveSetting(ApplicationTitle, Me.Name, "W_LocationID", m_location.ID)
            SaveSetting(ApplicationTitle, Me.Name, "W_LocationSoilID", combo_LocationSoil.SelectedValue)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Adds one associated-profile record to the recommendation for each data row of the given
    ''' grid. The loop starts at Rows.Fixed so header rows are skipped.
    ''' </summary>
    Private Function saveEvaluationAssociatedProfile( _
                                                ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid, _
                                                ByVal localRecommendationSoilMate As SoilMate.Recommendation.localRecommendationSoilMate) As Boolean


        For R% = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
            Dim myRow As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(R)
            ' Each data row's UserData is expected to hold the LabTestPreloggedChild it was built
            ' from; that child's parent prelogged ID links the saved record back to the lab test.
            Dim childLTP As SoilMate.LabTest.LabTestPreloggedChild = myRow.UserData
            Dim associatedRecommendation As New SoilMate.Recommendation.localRecommendationSoilMateAssociated
            ' The record is added to the collection before its fields are filled. The collection
            ' is not cleared here, so each call appends to whatever it already holds.
            localRecommendationSoilMate.localRecommendationSoilMateAssociatedCollection.Add(associatedRecommendation)
            associatedRecommendation.LabTestPreloggedID = childLTP.LabTestPrelogged.ID
            ' The four values are read from the grid by column key, so the grid must define
            ' SampleDepthFrom, SampleDepthTo, BulkDensity and depthWeighting columns.
            associatedRecommendation.SampleDepthFrom = myRow.Item("SampleDepthFrom")
            associatedRecommendation.SampleDepthTo = myRow.Item("SampleDepthTo")
            associatedRecommendation.BulkDensity = myRow.Item("BulkDensity")
            associatedRecommendation.DepthWeighting = myRow.Item("depthWeighting")
        Next
    End Function

#End Region

    Public ReadOnly Property localRecommendation() As SoilMate.Recommendation.localRecommendation
        Get
            Return m_localRecommendation
        End Get
    End Property

    ''' <summary>
    ''' Generation reports each of its two phases as 0–100 percent, and both are mapped onto one
    ''' 0–100 bar. Phase 2 fills the upper half and any other phase fills the lower half: for
    ''' example, 40 percent in phase 1 shows 20, and 40 percent in phase 2 shows 70.
    ''' </summary>
    Private Sub m_generate_Progress(ByVal Percent As Double, ByVal Phase As Integer) Handles m_generate.Progress
        Dim X As Double
        X = (Percent / 2)
        If Phase = 2 Then X = X + 50

        pbrGeneration.Value = X
        ' Update repaints the bar straight away, so progress stays visible while generation keeps
        ' the UI thread busy.
        pbrGeneration.Update()
    End Sub

#Region "Validation"

    ''' <summary>
    ''' Chooses the validator for the page being left, by comparing object identity with each wizard
    ''' page. Pages without a validator, and any unknown page, pass.
    ''' </summary>
    Private Function validateWizardPage() As Boolean


        If wizard_Main.SelectedPage Is WizardPage_RecommendationName Then
            Return validateWizardPageRecommendationName()
        ElseIf wizard_Main.SelectedPage Is WizardPage_EvaluationParameters Then
            Return validateWizardPageEvaluationParameters()
        ElseIf wizard_Main.SelectedPage Is WizardPage_GrainModel Then
            Return validateWizardPageGrainModel()
        ElseIf wizard_Main.SelectedPage Is WizardPage_CottonModel Then
            Return validateWizardPageCottonModel()
        ElseIf wizard_Main.SelectedPage Is WizardPage_PaddockHistory Then
            Return validateWizardPagePaddockHistory()
        ElseIf wizard_Main.SelectedPage Is WizardPage_SugarModel Then
            Return validateWizardPageSugarModel()

            'N P K S - Broadacre
        ElseIf wizard_Main.SelectedPage Is WizardPage_WAGrain Then
            Return validateWizardWABAcreGrainModel()
        ElseIf wizard_Main.SelectedPage Is WizardPage_WAPasture Then
            Return validateWizardWABAcrePastureModel()
        Else
            Return True
        End If
    End Function

    Private Function validateWizardPageRecommendationName() As Boolean
        Dim myError As Boolean = False
        ' Or is used rather than OrElse, so every check runs even after one fails and each bad
        ' field gets its own error icon. The same pattern is used by every page validator below.
        myError = myError Or Not validateRecommendationName()
        myError = myError Or Not validateSoilTexture()
        Return Not myError
    End Function

    Private Function validateWizardPageEvaluationParameters() As Boolean
        Dim myError As Boolean = False
        myError = myError Or Not validateEvaluation()
        Return Not myError
    End Function

    Private Function validateWizardPageGrainModel() As Boolean
        Dim myError As Boolean = False
        ' Sampling and harvest dates are checked first; the result is combined with the rest, so a
        ' bad date range does not stop the depth checks.
        myError = myError Or Not ValidateDates(date_GrainSampleDate, date_GrainHarvestDate)

        myError = myError Or Not validateGrainSampleDepthFrom()
        myError = myError Or Not validateGrainSampleDepthTo()
        ' isGrainMultipleDepth also fills in crop defaults for a single-depth sample. Bulk
        ' density, yield, protein and the associated profile are checked only for multiple-depth
        ' samples.
        If isGrainMultipleDepth() Then
            myError = myError Or Not validateGrainBulkDensity()
            myError = myError Or Not validateGrainTargetYield()
            myError = myError Or Not validateGrainTargetProtein()
            myError = myError Or Not ValidateAssociatedProfile(grid_GrainAssociatedProfile)
        End If
        myError = myError Or Not validateOthers()
        Return Not myError
    End Function

    Private Function validateWizardPageCottonModel() As Boolean
        Dim myError As Boolean = False
        ' Unlike grain, cotton always checks bulk density, target yield and the associated
        ' profile, whatever the sample depth.
        myError = myError Or Not ValidateDates(date_CottonSampleDate, date_CottonHarvestDate)
        myError = myError Or Not validateCottonSampleDepthFrom()
        myError = myError Or Not validateCottonSampleDepthTo()
        myError = myError Or Not validateCottonBulkDensity()
        myError = myError Or Not validateCottonTargetYield()

        myError = myError Or Not validateCottonNAppliedPreplant()
        myError = myError Or Not validateCottonProductionType()
        myError = myError Or Not validateCottonSoilTypeFactor()
        myError = myError Or Not validateCottonRegionClimate()
        myError = myError Or Not validateCottonSoilStructureFactor()
        myError = myError Or Not validateCottonPreviousCropFactor()
        myError = myError Or Not validateBuildUpPeriodP()
        myError = myError Or Not validateBuildUpPeriodK()
        myError = myError Or Not ValidateAssociatedProfile(grid_CottonAssociatedProfile)

        Return Not myError
    End Function
    Private Function validateWACropType() As Boolean
        ' Reads the first field of the selected item, and a value of zero or below counts as no
        ' choice. On failure the combo also takes focus.
        If cboCropType.SelectedItem(0) <= 0 Then
            cboCropType.Focus()
            error_Detail.SetError(cboCropType, "A Crop Type must be selected.")
            Return False
        Else
            error_Detail.SetError(cboCropType, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' General form of the combo checks in this file: it fails when the first field of the selected
    ''' item is zero or below, and shows the given message against the combo.
    ''' </summary>
    Private Function validateDropDown(ByVal pDropDown As ComboBox, ByVal pMessage As String) As Boolean
        If pDropDown.SelectedItem(0) <= 0 Then
            pDropDown.Focus()
            error_Detail.SetError(pDropDown, pMessage)
            Return False
        Else
            error_Detail.SetError(pDropDown, "")
            Return True
        End If
    End Function
    Private Function validateNumericParameter(ByVal pTextBox As TextBox, ByVal pMessage As String) As Boolean
        ' Passes any text that IsNumeric accepts, including zero and negative values. On failure
        ' the text is selected rather than the control being focused.
        If pTextBox.Text = "" Or Not IsNumeric(pTextBox.Text) Then
            pTextBox.SelectAll()
            error_Detail.SetError(pTextBox, pMessage)
            Return False
        Else
            error_Detail.SetError(pTextBox, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' WA grain needs a crop type, and each price, rate, residual value and yield box must hold a
    ''' non-zero number.
    ''' </summary>
    Private Function validateWizardWABAcreGrainModel() As Boolean
        Dim myError As Boolean = False

        myError = myError Or Not validateWACropType()

        myError = myError Or Not nonZero(txtInterestRate, "A valid Interest Rate must be entered.")
        myError = myError Or Not nonZero(txtInterestPeriod, "A valid Interest Period must be entered.")
        myError = myError Or Not nonZero(txtExpectedPPrice, "A valid Expected Phosphorus Price must be entered.")
        myError = myError Or Not nonZero(txtExpectedKPrice, "A valid Expected Potassium Price must be entered.")

        myError = myError Or Not nonZero(txtFutureP, "A valid Future (Residual) Value P must be entered.")
        myError = myError Or Not nonZero(txtFutureK, "A valid Future (Residual) Value K must be entered.")
        myError = myError Or Not nonZero(txtTargetYield, "A valid Target Yield must be entered.")

        Return Not myError
    End Function

    ''' <summary>
    ''' Fails when the text is not numeric, or when it is numeric and equal to zero. The comparison
    ''' converts the text to a number, so "0.00" also fails, while negative values pass.
    ''' </summary>
    Private Function nonZero(ByVal pCtrl As Windows.Forms.TextBox, ByVal pMessage As String) As Boolean
        If IsNumeric(pCtrl.Text) Then
            If pCtrl.Text = 0 Then
                pCtrl.SelectAll()
                error_Detail.SetError(pCtrl, pMessage)
                Return False
            End If
        Else
            pCtrl.SelectAll()
            error_Detail.SetError(pCtrl, pMessage)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' WA pasture needs three combo choices and three numeric boxes. Zero is accepted here, unlike
    ''' in the WA grain checks.
    ''' </summary>
    Private Function validateWizardWABAcrePastureModel() As Boolean
        Dim myError As Boolean = False

        myError = myError Or Not validateDropDown(cboPastureComposition, "A valid Pasture Composition must be selected")
        myError = myError Or Not validateDropDown(cboSoilTexture, "A valid Soil Texture must be selected")
        myError = myError Or Not validateDropDown(cboRainfall, "A valid Rainfall Zone must be selected")

        myError = myError Or Not validateNumericParameter(txtStockingRateTarget, "A valid Stocking Rate Target must be entered.")
        myError = myError Or Not validateNumericParameter(txtSoilBuildUpDepth, "A valid Target Soil Buildup Depth must be entered.")

        myError = myError Or Not validateNumericParameter(txtBuildUpPd, "A valid Build Up/Development period must be entered.")

        Return Not myError
    End Function

    Private Function validateWizardPageSugarModel() As Boolean
        Dim myError As Boolean = False
        myError = myError Or Not validateDistrict()
        myError = myError Or Not validateCropClass()
        myError = myError Or Not validateCropType()
        myError = myError Or Not validateLegumeType()
        myError = myError Or Not validateDryMassRating()
        myError = myError Or Not validateIrrigation()
        myError = myError Or Not validateIrrigationK()
        myError = myError Or Not validateIrrigationN()
        myError = myError Or Not validateIrrigationS()
        myError = myError Or Not validateMillByProductRate()
        Return Not myError
    End Function

    Private Function validateWizardPagePaddockHistory() As Boolean
        Dim myError As Boolean = False
        myError = myError Or Not validatePUm1ManureRate()
        myError = myError Or Not validatePUm2ManureRate()
        myError = myError Or Not validatePUm3ManureRate()
        myError = myError Or Not validatePUm4ManureRate()
        Return Not myError
    End Function

    ''' <summary>
    ''' DataUtil.validateString decides what counts as a valid name. The message adds
    ''' m_dataUtil.lastError after a line break so that reason is shown too.
    ''' </summary>
    Private Function validateRecommendationName() As Boolean
        If Not DataUtil.validateString(text_RecommendationName.Text, False) Then
            text_RecommendationName.SelectAll()
            error_Detail.SetError(text_RecommendationName, "A Recommendation Name must be entered" & vbNewLine & m_dataUtil.lastError)
            Return False
        Else
            error_Detail.SetError(text_RecommendationName, "")
            Return True
        End If
    End Function
    Private Function validateSoilTexture() As Boolean
        ' The flag passed to validateCombo depends on whether overwriting the soil texture is
        ' unticked and whether the combo's current value is not DBNull.
        If Not DataUtil.validateCombo(combo_SoilTexture, (Not check_OverwriteSoilTexture.Checked) And (combo_SoilTexture.SelectedValue IsNot DBNull.Value)) Then
            error_Detail.SetError(combo_SoilTexture, "A Soil Texture must be selected to overwrite")
            Return False
        Else
            error_Detail.SetError(combo_SoilTexture, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' Besides requiring a chosen evaluation, this refreshes the evaluation details on screen and
    ''' applies two rules that depend on it: a soil texture when the lab test lacks one, and a
    ''' sowing date when that field is shown.
    ''' </summary>
    Private Function validateEvaluation() As Boolean
        If m_evaluation Is Nothing Then
            error_Detail.SetError(text_Evaluation, "An Evaluation must be selected" & vbNewLine & m_dataUtil.lastError)
            Return False
        Else
            error_Detail.SetError(text_Evaluation, "")
            displayDetailEvaluation()
            'is EC based model
            Dim myEvaluation As New Recommendation.Evaluation(m_evaluation.ID)
            ' Only evaluations that include the SoilMate_SoilAmendments model need a soil texture.
            ' The lab test linked to the current prelogged test is loaded to see whether it
            ' already has one.
            If myEvaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_SoilAmendments) Then
                Dim testSMEA As New SoilMate.Data.LabTest(Data.LabTest.ResultSources.SoilMate, Data.LabTest.KeyCols.LabTestID, m_labTestPreloggedUtil.LabTestPrelogged.LabTestID)
                testSMEA.loadDetail(Data.EditModes.Edit, m_labTestPreloggedUtil.LabTestPrelogged.LabTestID)
                If Not testSMEA.getSMEASoilTextureID.HasValue Then
                    'If invalid combo
                    If Not DataUtil.validateCombo(combo_SoilTexture, False) Then
                        ' A message box is shown as well as the icon, and the method returns here,
                        ' so the sowing date is not checked on this pass.
                        MessageBox.Show("Please select Soil Texture as missing from LabTest", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        error_Detail.SetError(combo_SoilTexture, "A Soil Texture must be selected as not in LabTest")
                        Return False
                    End If
                End If
            End If
            ' The sowing date is checked only while its control is visible, so hidden pages do not
            ' block the wizard.
            If date_SowingCotPlant.Visible Then

                If date_SowingCotPlant.ValueObject Is Nothing Then
                    error_Detail.SetError(date_SowingCotPlant, "Sowing date is required.")
                    Return False
                Else
                    ' The sowing date may not be later than the sample date of the prelogged lab
                    ' test. For example, sowing on 10 Mar with sampling on 1 Mar fails, and the
                    ' message shows the sample date.
                    If date_SowingCotPlant.Value > m_labTestPreloggedUtil.LabTestPrelogged.SampleDate Then
                        error_Detail.SetError(date_SowingCotPlant, "Sowing date is after the sampling date (" & Format(m_labTestPreloggedUtil.LabTestPrelogged.SampleDate, "dd-MMM-yyyy") & ")")
                        Return False
                    End If
                End If
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Requires both dates, and requires the second date to be at least 31 whole days after the
    ''' first. For example, 1 Jan to 20 Jan is 19 days and fails, while 1 Jan to 1 Feb is 31 days
    ''' and passes.
    ''' </summary>
    Private Function ValidateDates(ByVal date1 As DevComponents.Editors.DateTimeAdv.DateTimeInput, ByVal date2 As DevComponents.Editors.DateTimeAdv.DateTimeInput) As Boolean
        Dim myError As Boolean = False

        ' When the first date is missing the method returns at once, so the second date's error
        ' icon is left as it was.
        If date1.ValueObject Is Nothing Then
            error_Detail.SetError(date1, "No date selected")
            Return False
        End If

        ' If date1 is later than date2, DateDiff is negative and so also below 31; both conditions
        ' lead to the same message on both controls.
        If date2.ValueObject Is Nothing Then
            error_Detail.SetError(date2, "No date selected")
            Return False

        ElseIf date1.Value > date2.Value Or DateDiff(DateInterval.Day, date1.Value, date2.Value) < 31 Then
            'Returning error as seems safer to return detailed user message than check at setImportSamplingHarvestAnalysis
            error_Detail.SetError(date1, "Invalid sampling/harvest date range.")
            error_Detail.SetError(date2, "Invalid sampling/harvest date range.")
            Return False
        End If
        error_Detail.SetError(date1, "")
        error_Detail.SetError(date2, "")
        Return True
    End Function

    Private Function validateGrainSampleDepthFrom() As Boolean
        ' Only the first data row of the surface grid is read, so the grid must hold at least one
        ' row below the fixed rows. The depth and bulk density checks share the grid's single
        ' error slot, so a later check clears it only when the depths before it are valid.
        Dim myRow As C1.Win.C1FlexGrid.Row = grid_grainSurface.Rows(grid_grainSurface.Rows.Fixed)
        If Not m_dataUtil.validateDecimal(myRow("SampleDepthFrom"), False, True, True) Then
            error_Detail.SetError(grid_grainSurface, "A valid Sample Depth From must be entered")
            Return False
        Else
            error_Detail.SetError(grid_grainSurface, "")
            Return True
        End If
    End Function
    Private Function validateGrainSampleDepthTo() As Boolean
        Dim myRow As C1.Win.C1FlexGrid.Row = grid_grainSurface.Rows(grid_grainSurface.Rows.Fixed)
        If Not m_dataUtil.validateDecimal(myRow("SampleDepthTo"), False, True, True) Then
            error_Detail.SetError(grid_grainSurface, "A valid Sample Depth To must be entered")
            Return False
        Else
            ' Example: when From is blank and To is 10, the From check sets its message, and this
            ' check passes without clearing it, so the From message stays on the grid.
            If m_dataUtil.validateDecimal(myRow("SampleDepthFrom"), False, True, True) Then error_Detail.SetError(grid_grainSurface, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' Answers whether the grain sample covers several depths. Any prelogged child samples mean
    ''' yes. Without them, the answer depends on the first surface row's Depth To.
    ''' </summary>
    Private Function isGrainMultipleDepth() As Boolean
        Dim myRow As C1.Win.C1FlexGrid.Row = grid_grainSurface.Rows(grid_grainSurface.Rows.Fixed)
        Dim myDepthTo As Decimal? = Nothing
        myDepthTo = DataUtil.convToNullableDecimal(myRow("SampleDepthTo"))

        'if multiple rows in profile grid then is multiple depths 
        Dim isMultipleDepthGrid As Boolean = False
        ' Any child prelogged test counts as a multiple-depth profile, whatever depths are entered
        ' in the surface grid.
        If m_labTestPreloggedUtil.LabTestPreloggedChildCollection.Count > 0 Then
            isMultipleDepthGrid = True
        End If

        If isMultipleDepthGrid Then
            Return True
        Else
            'depth > 10
            If myDepthTo.HasValue Then
                ' A Depth To above 10 counts as multiple depth: 15 returns True, while 10 or less,
                ' or a blank depth, returns False and first fills in crop defaults.
                If myDepthTo > 10 Then
                    'if grain decide if single sample or multiple samples                
                    Return True
                Else
                    'single sample: pick up crop defaults for target yield and protein
                    AssignCropDefaults(m_evaluation.ID)
                    Return False
                End If
            Else
                AssignCropDefaults(m_evaluation.ID)
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Looks up the evaluation's crop through LINQ to SQL and takes the first CropLocation of that
    ''' crop. When the evaluation or a crop location is missing, the query yields Nothing and no
    ''' field changes.
    ''' </summary>
    Private Sub AssignCropDefaults(ByVal myEvalID As Integer)

        Dim evaluationID As Integer = myEvalID
        Dim dc As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim myCropLocation As SoilMate.Linq.CropLocation

        myCropLocation = (From x As SoilMate.Linq.Evaluation In dc.Evaluations _
                Where x.EvaluationID = evaluationID _
                    Select x.Ref_Crop.CropLocations.FirstOrDefault).FirstOrDefault

        If Not myCropLocation Is Nothing Then

            ' Only empty boxes are filled, so a yield or protein the user has typed is kept.
            If text_GrainTargetProtein.Text = "" Then text_GrainTargetProtein.Text = myCropLocation.DefaultProtein
            If text_GrainTargetYield.Text = "" Then text_GrainTargetYield.Text = myCropLocation.DefaultYield


        End If


    End Sub


    Private Function validateGrainBulkDensity() As Boolean
        Dim myRow As C1.Win.C1FlexGrid.Row = grid_grainSurface.Rows(grid_grainSurface.Rows.Fixed)
        If Not m_dataUtil.validateDecimal(myRow("BulkDensity"), False, True, False) Then
            error_Detail.SetError(grid_grainSurface, "A valid Bulk Density must be entered")
            Return False
        Else
            ' The shared grid error is cleared only when both depths are also valid, so an earlier
            ' depth message is not wiped by a valid bulk density.
            If m_dataUtil.validateDecimal(myRow("SampleDepthFrom"), False, True, True) AndAlso m_dataUtil.validateDecimal(myRow("SampleDepthTo"), False, True, True) Then error_Detail.SetError(grid_grainSurface, "")
            Return True
        End If
    End Function

    Private Function validateGrainTargetYield() As Boolean
        If Not m_dataUtil.validateDecimal(Me.text_GrainTargetYield.Text, False, True, True) Then
            text_GrainTargetYield.SelectAll()
            error_Detail.SetError(text_GrainTargetYield, "A valid Target Yield must be entered")
            Return False
        Else
            error_Detail.SetError(text_GrainTargetYield, "")

            ' resetTargetVariance runs only after the target yield has passed.
            resetTargetVariance()

            Return True
        End If
    End Function

    Private Function validateGrainTargetProtein() As Boolean
        If Not m_dataUtil.validateDecimal(Me.text_GrainTargetProtein.Text, False, True, True) Then
            text_GrainTargetProtein.SelectAll()
            error_Detail.SetError(text_GrainTargetProtein, "A valid Target Protein must be entered")
            Return False
        Else
            error_Detail.SetError(text_GrainTargetProtein, "")
            Return True
        End If
    End Function

    Private Function validateDistrict() As Boolean

        If combo_District.SelectedItem(0) <= 0 Then
            combo_District.Focus()
            error_Detail.SetError(combo_District, "A District must be selected.")
            Return False
        Else
            error_Detail.SetError(combo_District, "")
            Return True
        End If

    End Function
    Private Function validateCropClass() As Boolean
        If Combo_CropClass.SelectedItem(0) <= 0 Then
            Combo_CropClass.Focus()
            error_Detail.SetError(Combo_CropClass, "A crop class must be selected.")
            Return False
        Else
            error_Detail.SetError(Combo_CropClass, "")
            Return True
        End If
    End Function
    Private Function validateCropType() As Boolean
        ' A crop type is needed only when the crop class is CROP_PLANT. For any other class, the
        ' plant-type error is cleared.
        If Combo_CropClass.SelectedItem(0) = CROP_CLASS.CROP_PLANT Then

            If Combo_PlantType.SelectedItem(0) <= 0 Then
                Combo_PlantType.Focus()
                error_Detail.SetError(Combo_PlantType, "A crop type must be selected.")
                Return False
            End If
        End If
        error_Detail.SetError(Combo_PlantType, "")
        Return True
    End Function


    ''' <summary>
    ''' A legume type is needed only when the plant type is Legume; the dry mass rating below
    ''' follows the same rule.
    ''' </summary>
    Private Function validateLegumeType() As Boolean
        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then
            If Combo_LegumeCrop.SelectedItem(0) <= 0 Then
                Combo_LegumeCrop.Focus()
                error_Detail.SetError(Combo_LegumeCrop, "A legume type must be selected.")
                Return False
            End If
        End If
        error_Detail.SetError(Combo_LegumeCrop, "")
        Return True
    End Function

    Private Function validateDryMassRating() As Boolean
        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then

            If Combo_DryMassRating.SelectedItem(0) <= 0 Then
                Combo_DryMassRating.Focus()
                error_Detail.SetError(Combo_DryMassRating, "A dry mass rating must be selected.")
                Return False
            End If
        End If
        error_Detail.SetError(Combo_DryMassRating, "")
        Return True
    End Function

    ''' <summary>
    ''' When the first field of the irrigation selection equals 1, at least one of irrigation volume
    ''' or the N, K and S estimates must be a valid decimal.
    ''' </summary>
    Private Function validateIrrigation() As Boolean
        If Combo_Irrigation.SelectedItem(0) = 1 Then

            ' And does not stop early, so all four values are checked, and the test fails only
            ' when none is valid. For example, a blank volume with an N estimate of 5 passes. The
            ' message is always attached to the volume box.
            If Not m_dataUtil.validateDecimal(text_IrrigationVolume.Text, False, True, True) And Not m_dataUtil.validateDecimal(text_NEstimate.Text, False, True, True) And Not m_dataUtil.validateDecimal(text_KEstimate.Text, False, True, True) And Not m_dataUtil.validateDecimal(text_SEstimate.Text, False, True, True) Then

                text_IrrigationVolume.SelectAll()
                error_Detail.SetError(text_IrrigationVolume, "Irrigation volume or estimates must be entered.")
                Return False
            End If
        End If
        error_Detail.SetError(text_IrrigationVolume, "")
        Return True
    End Function
    Private Function validateIrrigationN() As Boolean
        Return True
    End Function

    Private Function validateIrrigationS() As Boolean
        Return True
    End Function
    Private Function validateIrrigationK() As Boolean
        Return True
    End Function

    Private Function validateMillByProductRate() As Boolean
        ' A rate is needed whenever the mill by-product selection's first field is not 0. A
        ' selection of 0 skips the check and clears the rate error.
        If combo_MillByProduct.SelectedItem(0) <> 0 Then
            If Combo_MillByProductRate.SelectedItem(0) <= 0 Then
                Combo_MillByProductRate.Focus()
                error_Detail.SetError(Combo_MillByProductRate, "A mill by-product rate must be selected.")
                Return False
            End If
        End If
        error_Detail.SetError(Combo_MillByProductRate, "")
        Return True
    End Function

    ''' <summary>
    ''' Cotton depths come from plain text boxes rather than the surface grid, so each depth has its
    ''' own error slot.
    ''' </summary>
    Private Function validateCottonSampleDepthFrom() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonSampleDepthFrom.Text, False, True, True) Then
            text_CottonSampleDepthFrom.SelectAll()
            error_Detail.SetError(text_CottonSampleDepthFrom, "A valid Sample Depth From must be entered")
            Return False
        Else
            error_Detail.SetError(text_CottonSampleDepthFrom, "")
            Return True
        End If
    End Function
    Private Function validateCottonSampleDepthTo() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonSampleDepthTo.Text, False, True, True) Then
            text_CottonSampleDepthTo.SelectAll()
            error_Detail.SetError(text_CottonSampleDepthTo, "A valid Sample Depth To must be entered")
            Return False
        Else
            error_Detail.SetError(text_CottonSampleDepthTo, "")

            Return True
        End If
    End Function

#End Region

End Class
