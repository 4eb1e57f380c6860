' Validates and saves the cotton nitrogen-plan form. It also drives the combos and the yield band
' that feed the save. saveDetail runs every field validator first, and only when all of them pass
' does it copy control values into m_localRecommendationSoilMate and the associated-profile grid
' rows, then write the chosen defaults with SaveSetting. Each validator shows or clears its own
' icon on error_Detail and returns True when valid. The event handlers keep dependent controls in
' step: production type reloads the previous crop factor list, region climate updates an example
' label, and the variance box recomputes the low and high target yields.
Option Explicit On

Imports SoilMate.Recommendation

Partial Public Class frmEvalModelSMNPlanNCotton
	Inherits Form

	Private Function saveDetail() As Boolean
		' Collects the validation result; it starts False and becomes True as soon as any
		' validator reports a problem.
		Dim error_Found As Boolean = False


		' Or, not OrElse, is used so that every validator still runs after the first failure, and
		' each control gets its error icon set or cleared in one pass. Short-circuiting would
		' leave stale or missing icons on later fields.
		error_Found = error_Found Or (Not validateSampleDepthFrom())
		error_Found = error_Found Or (Not validateSampleDepthTo())
		error_Found = error_Found Or (Not validateBulkDensity())
		error_Found = error_Found Or (Not validateTargetYield())
		error_Found = error_Found Or (Not validateCottonNAppliedPreplant())
		error_Found = error_Found Or (Not validateCottonProductionType())
		error_Found = error_Found Or (Not validateCottonSoilTypeFactor())
		error_Found = error_Found Or (Not validateCottonRegionClimate())
		error_Found = error_Found Or (Not validateCottonSoilStructureFactor())
		error_Found = error_Found Or (Not validateCottonPreviousCropFactor())
		error_Found = error_Found Or (Not validateBuildUpPeriodP())
		error_Found = error_Found Or (Not validateBuildUpPeriodK())
		error_Found = error_Found Or (Not validatePUm1ManureRate())
		error_Found = error_Found Or (Not validatePUm2ManureRate())
		error_Found = error_Found Or (Not validatePUm3ManureRate())
		error_Found = error_Found Or (Not validatePUm4ManureRate())


		' On any failure the method leaves before touching m_localRecommendationSoilMate, so a
		' rejected save changes none of the object's values; the caller can read m_lastError.
		If error_Found = True Then
			m_lastError = "Validation errors"
			Return False
		End If


		'primary
		m_localRecommendationSoilMate.SampleDate = GetControlDate(date_SampleDate)
		m_localRecommendationSoilMate.PlantingDate = GetControlDate(date_PlantingDate)
		m_localRecommendationSoilMate.HarvestDate = GetControlDate(date_HarvestDate)
		' These text boxes have just passed validateDecimal, so the conversions here work on text
		' already accepted as decimals.
		m_localRecommendationSoilMate.SampleDepthFrom = SoilMate.Data.DataUtil.convNullableDecimal(text_SampleDepthFrom.Text)
		m_localRecommendationSoilMate.SampleDepthTo = SoilMate.Data.DataUtil.convNullableDecimal(text_SampleDepthTo.Text)
		m_localRecommendationSoilMate.BulkDensity = SoilMate.Data.DataUtil.convNullableDecimal(text_BulkDensity.Text)
		m_localRecommendationSoilMate.TargetYield = SoilMate.Data.DataUtil.convNullableDecimal(text_TargetYield.Text)
		m_localRecommendationSoilMate.TargetYieldLow = SoilMate.Data.DataUtil.convNullableDecimal(text_TargetYieldLow.Text)
		m_localRecommendationSoilMate.TargetYieldHigh = SoilMate.Data.DataUtil.convNullableDecimal(text_TargetYieldHigh.Text)
		m_localRecommendationSoilMate.DepthWeighting = SoilMate.Data.DataUtil.convNullableDecimal(text_DepthWeighting.Text)

		m_localRecommendationSoilMate.CottonNAppliedPreplant = SoilMate.Data.DataUtil.convNullableDecimal(text_cottonNAppliedPreplant.Text)
		m_localRecommendationSoilMate.CottonCropTypeID = SoilMate.Data.DataUtil.convToNullableInteger(combo_CottonCropType.SelectedValue)
		m_localRecommendationSoilMate.CottonCompactionFactorID = SoilMate.Data.DataUtil.convToNullableInteger(combo_CottonCompactionFactor.SelectedValue)

		' With a valid soil selection, LocationID comes straight from m_location.ID, so m_location
		' must be set whenever the soil combo has a choice. Otherwise the soil ID is cleared and
		' LocationID follows m_location, or Nothing when there is no location.
		If m_dataUtil.validateCombo(combo_LocationSoil, False) = True Then
			m_localRecommendationSoilMate.LocationID = m_location.ID
			m_localRecommendationSoilMate.LocationSoilID = SoilMate.Data.DataUtil.convToNullableInteger(combo_LocationSoil.SelectedValue)
		Else
			m_localRecommendationSoilMate.LocationSoilID = Nothing
			If m_location Is Nothing Then
				m_localRecommendationSoilMate.LocationID = Nothing
			Else
				m_localRecommendationSoilMate.LocationID = m_location.ID
			End If
		End If

		'manures
		m_localRecommendationSoilMate.PUm1PastPaddockCropID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm1PastPaddockCropID.SelectedValue)
		m_localRecommendationSoilMate.PUm2PastPaddockCropID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm2PastPaddockCropID.SelectedValue)
		m_localRecommendationSoilMate.PUm3PastPaddockCropID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm3PastPaddockCropID.SelectedValue)

		m_localRecommendationSoilMate.PUm1ManureTypeID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue)
		m_localRecommendationSoilMate.PUm1ManureApplicationID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue)
		m_localRecommendationSoilMate.PUm1ManureRate = SoilMate.Data.DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)

		m_localRecommendationSoilMate.PUm2ManureTypeID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue)
		m_localRecommendationSoilMate.PUm2ManureApplicationID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue)
		m_localRecommendationSoilMate.PUm2ManureRate = SoilMate.Data.DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)

		m_localRecommendationSoilMate.PUm3ManureTypeID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue)
		m_localRecommendationSoilMate.PUm3ManureApplicationID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue)
		m_localRecommendationSoilMate.PUm3ManureRate = SoilMate.Data.DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)

		m_localRecommendationSoilMate.PUm4ManureTypeID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue)
		m_localRecommendationSoilMate.PUm4ManureApplicationID = SoilMate.Data.DataUtil.convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue)
		m_localRecommendationSoilMate.PUm4ManureRate = SoilMate.Data.DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)

		m_localRecommendationSoilMate.NonTestedOrganicC = SoilMate.Data.DataUtil.convNullableDecimal(text_NonTestedOrganicC.Text)
		m_localRecommendationSoilMate.OverrideNTransferEfficiency = SoilMate.Data.DataUtil.convNullableDecimal(text_OverrideNTransferEfficiency.Text)
		m_localRecommendationSoilMate.OverrideNTransferEfficiencyLow = SoilMate.Data.DataUtil.convNullableDecimal(text_OverrideNTransferEfficiencyLow.Text)
		m_localRecommendationSoilMate.OverrideNTransferEfficiencyHigh = SoilMate.Data.DataUtil.convNullableDecimal(text_OverrideNTransferEfficiencyHigh.Text)
		m_localRecommendationSoilMate.Comments = text_Comments.Text
		' Build-up periods are stored as the raw text that validateBuildUpPeriodP and
		' validateBuildUpPeriodK accepted, not converted to a number here.
		m_localRecommendationSoilMate.Cotton_BuildUp_Period_P = text_BuildUpPeriod_P.Text
		m_localRecommendationSoilMate.Cotton_BuildUp_Period_K = text_BuildUpPeriod_K.Text
		' SelectedValue is assigned without conversion; Option Strict is not on, so VB converts it
		' implicitly at run time.
		m_localRecommendationSoilMate.ClimateID = combo_RegionClimate.SelectedValue
		' The previous crop factor is read from the first column of the selected item rather than
		' from SelectedValue, unlike the neighbouring combos.
		m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID = combo_PreviousCropFactor.SelectedItem(0)
		m_localRecommendationSoilMate.Cotton_ProductionTypeID = combo_ProductionType.SelectedValue
		m_localRecommendationSoilMate.Cotton_SoilStructure_FactorID = combo_SoilStructureFactor.SelectedValue
		m_localRecommendationSoilMate.Cotton_SoilType_FactorID = combo_SoilTypeFactor.SelectedValue

		'Save Associated Profiles
		Dim k As Integer
		' Starts at Rows.Fixed to skip the grid's header rows. Each data row must carry a
		' localRecommendationSoilMateAssociated in UserData: CType throws on any other type, and
		' Nothing fails on the next line.
		For k = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
			Dim row As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(k)
			Dim rowSoilMate As localRecommendationSoilMateAssociated = CType(row.UserData, localRecommendationSoilMateAssociated)
			rowSoilMate.SampleDepthFrom = SoilMate.Data.DataUtil.convNullableDecimal(row("SampleDepthFrom"))
			rowSoilMate.SampleDepthTo = SoilMate.Data.DataUtil.convNullableDecimal(row("SampleDepthTo"))
			rowSoilMate.BulkDensity = SoilMate.Data.DataUtil.convNullableDecimal(row("BulkDensity"))
			rowSoilMate.DepthWeighting = SoilMate.Data.DataUtil.convNullableDecimal(row("depthWeighting"))
		Next


		' CotNRemovalFactor is saved under this form's own name and outside the Try, so an
		' exception here escapes saveDetail instead of being ignored.
		SaveSetting(ApplicationTitle, Me.Name, "CotNRemovalFactor", text_CotNRemovalFactor.Text)
		Try
			' The remaining defaults go into the shared "frmEvaluationParameter" section with
			' Cotton_ key prefixes. If one write throws, the keys after it are not written, the
			' exception is ignored, and the method still returns True.
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_PlantingDate", m_localRecommendationSoilMate.PlantingDate)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_HarvestDate", m_localRecommendationSoilMate.HarvestDate)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_TargetYieldLow", m_localRecommendationSoilMate.TargetYieldLow)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_TargetYield", m_localRecommendationSoilMate.TargetYield)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_TargetYieldHigh", m_localRecommendationSoilMate.TargetYieldHigh)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_LocationSoil", m_localRecommendationSoilMate.LocationSoilID)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_YieldVariance", text_VarianceCotton.Text)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_ChkYieldVariance", chkVarianceCotton.Checked.ToString)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_NAppliedPrePlant", text_cottonNAppliedPreplant.Text)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_ProductionType", m_localRecommendationSoilMate.Cotton_ProductionTypeID)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_PreviousCropFactor", m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_SoilTypeFactor", m_localRecommendationSoilMate.Cotton_SoilType_FactorID)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_SoilStructureFactor", m_localRecommendationSoilMate.Cotton_SoilStructure_FactorID)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_RegionClimate", m_localRecommendationSoilMate.ClimateID)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_BuildUpPeriodP", text_BuildUpPeriod_P.Text)
			SaveSetting(ApplicationTitle, "frmEvaluationParameter", "Cotton_BuildUpPeriodK", text_BuildUpPeriod_K.Text)
		Catch x_ As Exception
		End Try

		' True means the in-memory recommendation and grid rows now hold the form values.
		Return True
	End Function

#Region "Validation"
	''' <summary>
	''' Each text validator follows the same pattern: on failure it selects the whole text so the
	''' user can retype and sets an error message; on success it passes an empty string to SetError,
	''' which removes the icon.
	''' </summary>
	Private Function validateSampleDepthFrom() As Boolean

		If m_dataUtil.validateDecimal(text_SampleDepthFrom.Text, False, True, True) = False Then
			text_SampleDepthFrom.SelectAll()
			error_Detail.SetError(text_SampleDepthFrom, "A valid Sample Depth From must be entered")
			Return False
		End If
		error_Detail.SetError(text_SampleDepthFrom, "")
		Return True
	End Function


	''' <summary>
	''' Uses the same validateDecimal flags as the sample depth from field.
	''' </summary>
	Private Function validateSampleDepthTo() As Boolean

		If m_dataUtil.validateDecimal(text_SampleDepthTo.Text, False, True, True) = False Then
			text_SampleDepthTo.SelectAll()
			error_Detail.SetError(text_SampleDepthTo, "A valid Sample Depth To must be entered")
			Return False
		End If
		error_Detail.SetError(text_SampleDepthTo, "")
		Return True
	End Function

	''' <summary>
	''' Uses the same flags as the depth fields.
	''' </summary>
	Private Function validateBulkDensity() As Boolean

		If m_dataUtil.validateDecimal(text_BulkDensity.Text, False, True, True) = False Then
			text_BulkDensity.SelectAll()
			error_Detail.SetError(text_BulkDensity, "A valid Bulk Density must be entered")
			Return False
		End If
		error_Detail.SetError(text_BulkDensity, "")
		Return True
	End Function


	''' <summary>
	''' Only the middle target yield is checked; the low and high values are filled by
	''' resetTargetVarianceCotton and are not validated here.
	''' </summary>
	Private Function validateTargetYield() As Boolean

		If m_dataUtil.validateDecimal(text_TargetYield.Text, False, True, True) = False Then
			text_TargetYield.SelectAll()
			error_Detail.SetError(text_TargetYield, "A valid Target Yield must be entered")
			Return False
		End If
		error_Detail.SetError(text_TargetYield, "")
		Return True
	End Function

	''' <summary>
	''' Accepts whole numbers up to 100 and, as a side effect, fills the post-plant box with the
	''' rest of 100.
	''' </summary>
	Private Function validateCottonNAppliedPreplant() As Boolean
		Dim postPlantValue As Integer = 0

		' OrElse matters here: CLng runs only after validateLong has accepted the text, so
		' non-numeric input never reaches the conversion.
		If m_dataUtil.validateLong(text_cottonNAppliedPreplant.Text, False, True) = False OrElse CLng(text_cottonNAppliedPreplant.Text) > 100 Then
			text_cottonNAppliedPreplant.SelectAll()
			'use applied cotton pre to set applied cotton Postplanting
			error_Detail.SetError(text_cottonNAppliedPreplant, "A valid N applied Preplant must be entered (0-100)")
			' After a rejected preplant value the post-plant box is reset to "0" rather than left
			' with an old figure.
			text_cottonNAppliedPostplant.Text = "0"

			Return False
		End If

		' The post-plant share is 100 minus the preplant value, for example preplant 30 gives
		' post-plant 70; convInteger's fallback of 0 would give 100.
		postPlantValue = 100 - SoilMate.Data.DataUtil.convInteger(text_cottonNAppliedPreplant.Text, 0)
		' The Integer is assigned to Text by implicit conversion.
		text_cottonNAppliedPostplant.Text = postPlantValue
		error_Detail.SetError(text_cottonNAppliedPreplant, "")
		Return True
	End Function

	''' <summary>
	''' Checks only that a compaction factor item is chosen, using the same validateCombo call as
	''' the other combo validators.
	''' </summary>
	Private Function validateCottonCompactionFactor() As Boolean

		If m_dataUtil.validateCombo(combo_CottonCompactionFactor, False) = False Then
			error_Detail.SetError(combo_CottonCompactionFactor, "A cotton compaction factor must be selected")
			Return False
		End If

		error_Detail.SetError(combo_CottonCompactionFactor, "")
		Return True
	End Function

	''' <summary>
	''' Same check as above, applied to the crop type combo.
	''' </summary>
	Private Function validateCottonCropType() As Boolean

		If m_dataUtil.validateCombo(combo_CottonCropType, False) = False Then
			error_Detail.SetError(combo_CottonCropType, "A cotton compaction factor must be selected")
			Return False
		End If

		error_Detail.SetError(combo_CottonCropType, "")
		Return True
	End Function

	''' <summary>
	''' The manure rate validators differ from the depth fields only in the first validateDecimal
	''' flag (True here, False there).
	''' </summary>
	Private Function validatePUm1ManureRate() As Boolean

		If m_dataUtil.validateDecimal(text_PUm1ManureRate.Text, True, True, True) = False Then
			text_PUm1ManureRate.SelectAll()
			error_Detail.SetError(text_PUm1ManureRate, "A valid Manure Rate To must be entered")
			Return False
		End If
		error_Detail.SetError(text_PUm1ManureRate, "")
		Return True
	End Function

	''' <summary>
	''' Same rule as the first manure rate field.
	''' </summary>
	Private Function validatePUm2ManureRate() As Boolean

		If m_dataUtil.validateDecimal(text_PUm2ManureRate.Text, True, True, True) = False Then
			text_PUm2ManureRate.SelectAll()
			error_Detail.SetError(text_PUm2ManureRate, "A valid Manure Rate To must be entered")
			Return False
		End If
		error_Detail.SetError(text_PUm2ManureRate, "")
		Return True
	End Function

	''' <summary>
	''' Same rule as the first manure rate field.
	''' </summary>
	Private Function validatePUm3ManureRate() As Boolean

		If m_dataUtil.validateDecimal(text_PUm3ManureRate.Text, True, True, True) = False Then
			text_PUm3ManureRate.SelectAll()
			error_Detail.SetError(text_PUm3ManureRate, "A valid Manure Rate To must be entered")
			Return False
		End If
		error_Detail.SetError(text_PUm3ManureRate, "")
		Return True
	End Function

	''' <summary>
	''' Same rule as the first manure rate field.
	''' </summary>
	Private Function validatePUm4ManureRate() As Boolean

		If m_dataUtil.validateDecimal(text_PUm4ManureRate.Text, True, True, True) = False Then
			text_PUm4ManureRate.SelectAll()
			error_Detail.SetError(text_PUm4ManureRate, "A valid Manure Rate To must be entered")
			Return False
		End If
		error_Detail.SetError(text_PUm4ManureRate, "")
		Return True
	End Function

	''' <summary>
	''' CompareControlDate receives the sample and harvest date controls and the error provider,
	''' along with the message to show when the sample date is not before the harvest date.
	''' </summary>
	Private Sub validateDates()

		CompareControlDate(date_SampleDate, date_HarvestDate, error_Detail, "Sample Date must be before Harvest Date")
	End Sub


	Private Sub text_Comments_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_Comments.TextChanged
		' Re-checks the comment on every keystroke; validateNPlanComment's returned text becomes
		' the error message, and an empty result clears it.
		error_Detail.SetError(text_Comments, localRecommendation.validateNPlanComment(text_Comments))
	End Sub

	''' <summary>
	''' The combo validators share one shape: validateCombo with False decides, and the message
	''' names the missing selection.
	''' </summary>
	Private Function validateCottonProductionType() As Boolean

		If m_dataUtil.validateCombo(combo_ProductionType, False) = False Then
			error_Detail.SetError(combo_ProductionType, "A cotton production type must be selected.")
			Return False
		End If

		error_Detail.SetError(combo_ProductionType, "")
		Return True
	End Function

	''' <summary>
	''' Same combo check, applied to the soil type factor.
	''' </summary>
	Private Function validateCottonSoilTypeFactor() As Boolean

		If m_dataUtil.validateCombo(combo_SoilTypeFactor, False) = False Then
			error_Detail.SetError(combo_SoilTypeFactor, "A cotton soil type factor must be selected.")
			Return False
		End If

		error_Detail.SetError(combo_SoilTypeFactor, "")
		Return True
	End Function

	''' <summary>
	''' Same combo check, applied to the region climate.
	''' </summary>
	Private Function validateCottonRegionClimate() As Boolean

		If m_dataUtil.validateCombo(combo_RegionClimate, False) = False Then
			error_Detail.SetError(combo_RegionClimate, "A cotton region climate must be selected.")
			Return False
		End If

		error_Detail.SetError(combo_RegionClimate, "")
		Return True
	End Function

	''' <summary>
	''' Same combo check, applied to the soil structure factor.
	''' </summary>
	Private Function validateCottonSoilStructureFactor() As Boolean

		If m_dataUtil.validateCombo(combo_SoilStructureFactor, False) = False Then
			error_Detail.SetError(combo_SoilStructureFactor, "A cotton soil structure factor must be selected.")
			Return False
		End If

		error_Detail.SetError(combo_SoilStructureFactor, "")
		Return True
	End Function

	''' <summary>
	''' Same combo check, applied to the previous crop factor.
	''' </summary>
	Private Function validateCottonPreviousCropFactor() As Boolean

		If m_dataUtil.validateCombo(combo_PreviousCropFactor, False) = False Then
			error_Detail.SetError(combo_PreviousCropFactor, "A cotton previous crop factor must be selected.")
			Return False
		End If

		error_Detail.SetError(combo_PreviousCropFactor, "")
		Return True
	End Function

	''' <summary>
	''' Build-up periods pass False as the last validateDecimal flag, unlike the depth, density and
	''' yield fields, which pass True.
	''' </summary>
	Private Function validateBuildUpPeriodP() As Boolean

		If m_dataUtil.validateDecimal(text_BuildUpPeriod_P.Text, False, True, False) = False Then
			text_BuildUpPeriod_P.SelectAll()
			error_Detail.SetError(text_BuildUpPeriod_P, "A valid P build up period is required.")
			Return False
		End If
		error_Detail.SetError(text_BuildUpPeriod_P, "")
		Return True
	End Function

	''' <summary>
	''' Same flags as the P build-up period.
	''' </summary>
	Private Function validateBuildUpPeriodK() As Boolean

		If m_dataUtil.validateDecimal(text_BuildUpPeriod_K.Text, False, True, False) = False Then
			text_BuildUpPeriod_K.SelectAll()
			error_Detail.SetError(text_BuildUpPeriod_K, "A valid K build up period is required.")
			Return False
		End If
		error_Detail.SetError(text_BuildUpPeriod_K, "")
		Return True
	End Function


#End Region


	''' <summary>
	''' Reloads the previous crop factor list filtered by Cotton_ProductionTypeID, passing the
	''' recommendation's current factor ID along. A DataRowView SelectedValue has its ID read from
	''' its first column, and a DBNull there skips the reload. Any other value is used directly,
	''' with DBNull replaced by a filter value of 0.
	''' </summary>
	Private Sub combo_ProductionType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_ProductionType.SelectedIndexChanged
		'changed to load based on Productio type

		If (combo_ProductionType.SelectedValue IsNot Nothing AndAlso combo_ProductionType.SelectedValue.GetType.Name.ToLower = "datarowview") Then
			If combo_ProductionType.SelectedValue.item(0) IsNot DBNull.Value Then
				LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", combo_ProductionType.SelectedValue.item(0), "Cotton_PreviousCrop_FactorID", "Description")
			End If
		Else
			LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", m_localRecommendationSoilMate.Cotton_PreviousCrop_FactorID, "Cotton_ProductionTypeID", If(combo_ProductionType.SelectedValue Is DBNull.Value, 0, combo_ProductionType.SelectedValue), "Cotton_PreviousCrop_FactorID", "Description")
		End If
	End Sub

	Private Sub showRegionClimateExamples()
		' When SelectedValue is empty or still a DataRowView, the example label is left as it is. A DBNull
		' selection clears the label.
		If combo_RegionClimate.SelectedValue Is Nothing OrElse combo_RegionClimate.SelectedValue.GetType.Name.ToLower = "datarowview" Then
			Return
		Else
			If combo_RegionClimate.SelectedValue Is DBNull.Value Then
				lblRegions.Text = ""
				Return
			End If
		End If

		' The cast to Integer? relies on SelectedValue now being a plain ID, since the DataRowView
		' and DBNull cases have already returned.
		Dim m_Region As Integer? = combo_RegionClimate.SelectedValue
		Dim m_str As String = ""
		If m_Region IsNot Nothing Then
			' IDs 1 to 7 each show a fixed list of example names. Any other ID falls to Case Else
			' and leaves m_str empty, so the label is blanked; for example, ID 9 gives an empty
			' label.
			Select Case m_Region
				Case 1 : m_str = "Breeza"
				Case 2 : m_str = "Boggabri, Lockyer, Pittsworth"
				Case 3 : m_str = "Hillston, Macquarie"
				Case 4 : m_str = "Dalby, Kingaroy, Namoi, Theodore"
				Case 5 : m_str = "Colly,Gwydir, MacIntyre, Mungindi"
				Case 6 : m_str = "Dirran, Walgett, St George"
				Case 7 : m_str = "Bourke, Emerald"
				Case Else
			End Select
			lblRegions.Text = m_str
		End If

	End Sub

	''' <summary>
	''' Runs on every selection change, including ones made while the list is bound, which is why
	''' showRegionClimateExamples ignores Nothing and DataRowView values.
	''' </summary>
	Private Sub combo_RegionClimate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_RegionClimate.SelectedIndexChanged
		showRegionClimateExamples()

	End Sub
#Region "yield Variance"
	''' <summary>
	''' Treats the variance as a percentage of target yield. Variance 10 with target 8 gives a
	''' factor of 0.1, so low is 7.2 and high is 8.8. The factor is rounded to two places, so 12.5
	''' becomes 0.125 and Math.Round's default to-even rule gives 0.12.
	''' </summary>
	Private Sub resetTargetVarianceCotton()
		If IsNumeric(text_VarianceCotton.Text) Then
			Dim m_variance As Double = 0.0
			m_variance = Math.Round(CDbl(text_VarianceCotton.Text) / 100, 2)
			' If target yield is not numeric, the low and high boxes keep their previous values.
			If IsNumeric(text_TargetYield.Text) Then
				text_TargetYieldLow.Text = CDbl(text_TargetYield.Text) - (CDbl(text_TargetYield.Text) * m_variance)
				text_TargetYieldHigh.Text = CDbl(text_TargetYield.Text) + (CDbl(text_TargetYield.Text) * m_variance)
			End If
		Else
			' Non-numeric variance text is cleared, with a warning only when something was typed.
			' Clearing raises TextChanged again, but empty text just takes this branch silently,
			' so there is no loop.
			If text_VarianceCotton.Text <> "" Then MsgBox("Please enter a numeric yield variance.", MsgBoxStyle.Exclamation, "Yield Variance")
			text_VarianceCotton.Text = ""
		End If

	End Sub

	''' <summary>
	''' The checkbox only enables or disables the variance box. Low and high yields are not
	''' recomputed when it changes, and saveDetail stores its state as "True" or "False" text.
	''' </summary>
	Private Sub chkVarianceCotton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVarianceCotton.CheckedChanged
		' sender is Object, so .checked is resolved late-bound at run time.
		If sender.checked = True Then
			text_VarianceCotton.Enabled = True
		Else
			text_VarianceCotton.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Every edit to the variance box immediately recomputes the low and high target yields.
	''' </summary>
	Private Sub text_VarianceCotton_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_VarianceCotton.TextChanged
		resetTargetVarianceCotton()
	End Sub
#End Region
End Class
