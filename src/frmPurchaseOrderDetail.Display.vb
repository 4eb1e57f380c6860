' Fills the purchase order detail form's past paddock crop, manure and location controls from the
' current order item, from values saved in the user's settings, or with blanks.
' displayPastPaddockDetails first settles fifteen nullable values, three past crops and four
' manure entries of type, application and rate, then loads every combo and rate box from them in
' one pass. displayDetailLocation shows the name of m_location and fills the soil combo for it.
' displayDetailLocationReset is the shared blanking step, used both when no location is set and
' when the soil combo fails to load.
Imports SoilMate.Data
Imports SoilMate.Data.PurchaseOrder

Partial Public Class frmPurchaseOrderDetail
	Inherits System.Windows.Forms.Form


#Region " Display "

	' Display and load Past Paddock Crop, Manure & Applied manure tab
	Private Sub displayPastPaddockDetails()
		' The values are nullable so that "no value" stays apart from zero; any left Nothing
		' reaches LoadCombo as Nothing, and a rate left Nothing shows as a blank text box.
		Dim myPUM1PastPaddockCropID As Integer?
		Dim myPUM2PastPaddockCropID As Integer?
		Dim myPUM3PastPaddockCropID As Integer?
		Dim myPUM1ManureTypeID As Integer?
		Dim myPUM1ManureApplicationID As Integer?
		Dim myPUM1ManureRate As Double?
		Dim myPUM2ManureTypeID As Integer?
		Dim myPUM2ManureApplicationID As Integer?
		Dim myPUM2ManureRate As Double?
		Dim myPUM3ManureTypeID As Integer?
		Dim myPUM3ManureApplicationID As Integer?
		Dim myPUM3ManureRate As Double?
		Dim myPUM4ManureTypeID As Integer?
		Dim myPUM4ManureApplicationID As Integer?
		Dim myPUM4ManureRate As Double?

		' With no grain, cotton or sugarcane data on the item there is nothing evaluation-specific
		' to show, so values remembered in settings are used instead. Because `And` does not
		' short-circuit, all three properties are read every time.
		If m_POItem.GrainData Is Nothing And m_POItem.CottonData Is Nothing And m_POItem.SugarcaneData Is Nothing Then
			Dim mySavedEvaluationID As Integer?
			Try
				' CInt throws on the empty default when nothing has been saved yet. The exception
				' is swallowed, so mySavedEvaluationID keeps its unset value.
				mySavedEvaluationID = CInt(GetSetting(ApplicationTitle, Me.Name, "EvaluationID", ""))
			Catch ex As Exception

			End Try

			' If no ID was saved, mySavedEvaluationID stays Nothing and this comparison is not True. The
			' saved values are then skipped, so they are only reused for the same evaluation they
			' were stored with.
			If m_POItem.EvaluationID = mySavedEvaluationID Then
				' Each key is read twice, once to test and once to convert. A missing key returns
				' the "" default, so that value stays Nothing. Rates are converted with CDbl and
				' IDs with CInt.
				If GetSetting(ApplicationTitle, Me.Name, "PUm1PastPaddockCropID", "") <> "" Then myPUM1PastPaddockCropID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm1PastPaddockCropID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm2PastPaddockCropID", "") <> "" Then myPUM2PastPaddockCropID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm2PastPaddockCropID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm3PastPaddockCropID", "") <> "" Then myPUM3PastPaddockCropID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm3PastPaddockCropID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm1ManureTypeID", "") <> "" Then myPUM1ManureTypeID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm1ManureTypeID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm1ManureApplicationID", "") <> "" Then myPUM1ManureApplicationID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm1ManureApplicationID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm1ManureRate", "") <> "" Then myPUM1ManureRate = CDbl(GetSetting(ApplicationTitle, Me.Name, "PUm1ManureRate", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm2ManureTypeID", "") <> "" Then myPUM2ManureTypeID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm2ManureTypeID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm2ManureApplicationID", "") <> "" Then myPUM2ManureApplicationID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm2ManureApplicationID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm2ManureRate", "") <> "" Then myPUM2ManureRate = CDbl(GetSetting(ApplicationTitle, Me.Name, "PUm2ManureRate", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm3ManureTypeID", "") <> "" Then myPUM3ManureTypeID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm3ManureTypeID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm3ManureApplicationID", "") <> "" Then myPUM3ManureApplicationID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm3ManureApplicationID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm3ManureRate", "") <> "" Then myPUM3ManureRate = CDbl(GetSetting(ApplicationTitle, Me.Name, "PUm3ManureRate", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm4ManureTypeID", "") <> "" Then myPUM4ManureTypeID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm4ManureTypeID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm4ManureApplicationID", "") <> "" Then myPUM4ManureApplicationID = CInt(GetSetting(ApplicationTitle, Me.Name, "PUm4ManureApplicationID", ""))
				If GetSetting(ApplicationTitle, Me.Name, "PUm4ManureRate", "") <> "" Then myPUM4ManureRate = CDbl(GetSetting(ApplicationTitle, Me.Name, "PUm4ManureRate", ""))
			End If
		Else
			' This is reached when at least one data object exists, but the branch is chosen by
			' EvalModel, not by which object is present. Any model other than the two cases falls
			' through, so every value stays Nothing and all the controls come up blank.
			Select Case m_POItem.EvalModel
				Case Recommendation.EvalModels.SoilMate_NPlanNGrain
					' Grain is the only case that sets the three past paddock crops; it fills all
					' fifteen values.
					myPUM1PastPaddockCropID = m_POItem.GrainData.PUM1PastPaddockCropID
					myPUM2PastPaddockCropID = m_POItem.GrainData.PUM2PastPaddockCropID
					myPUM3PastPaddockCropID = m_POItem.GrainData.PUM3PastPaddockCropID
					myPUM1ManureTypeID = m_POItem.GrainData.PUM1ManureTypeID
					myPUM1ManureApplicationID = m_POItem.GrainData.PUM1ManureApplicationID
					myPUM1ManureRate = m_POItem.GrainData.PUM1ManureRate
					myPUM2ManureTypeID = m_POItem.GrainData.PUM2ManureTypeID
					myPUM2ManureApplicationID = m_POItem.GrainData.PUM2ManureApplicationID
					myPUM2ManureRate = m_POItem.GrainData.PUM2ManureRate
					myPUM3ManureTypeID = m_POItem.GrainData.PUM3ManureTypeID
					myPUM3ManureApplicationID = m_POItem.GrainData.PUM3ManureApplicationID
					myPUM3ManureRate = m_POItem.GrainData.PUM3ManureRate
					myPUM4ManureTypeID = m_POItem.GrainData.PUM4ManureTypeID
					myPUM4ManureApplicationID = m_POItem.GrainData.PUM4ManureApplicationID
					myPUM4ManureRate = m_POItem.GrainData.PUM4ManureRate
				Case Recommendation.EvalModels.SoilMate_NPlanNCotton
					' Cotton sets only the twelve manure values. The three past crop values stay
					' Nothing, but their combos are still loaded below.
					myPUM1ManureTypeID = m_POItem.CottonData.PUM1ManureTypeID
					myPUM1ManureApplicationID = m_POItem.CottonData.PUM1ManureApplicationID
					myPUM1ManureRate = m_POItem.CottonData.PUM1ManureRate
					myPUM2ManureTypeID = m_POItem.CottonData.PUM2ManureTypeID
					myPUM2ManureApplicationID = m_POItem.CottonData.PUM2ManureApplicationID
					myPUM2ManureRate = m_POItem.CottonData.PUM2ManureRate
					myPUM3ManureTypeID = m_POItem.CottonData.PUM3ManureTypeID
					myPUM3ManureApplicationID = m_POItem.CottonData.PUM3ManureApplicationID
					myPUM3ManureRate = m_POItem.CottonData.PUM3ManureRate
					myPUM4ManureTypeID = m_POItem.CottonData.PUM4ManureTypeID
					myPUM4ManureApplicationID = m_POItem.CottonData.PUM4ManureApplicationID
					myPUM4ManureRate = m_POItem.CottonData.PUM4ManureRate
			End Select
		End If
		' The combos are loaded on every path, after the values have been settled. The three crop
		' combos share one reference table, and the four manure slots share the type and
		' application tables.
		LoadCombo(combo_PUm1PastPaddockCropID, "Ref_PastPaddockCrop", myPUM1PastPaddockCropID)
		LoadCombo(combo_PUm2PastPaddockCropID, "Ref_PastPaddockCrop", myPUM2PastPaddockCropID)
		LoadCombo(combo_PUm3PastPaddockCropID, "Ref_PastPaddockCrop", myPUM3PastPaddockCropID)
		LoadCombo(combo_PUm1ManureTypeID, "Ref_ManureType", myPUM1ManureTypeID)
		LoadCombo(combo_PUm1ManureApplicationID, "Ref_ManureApplication", myPUM1ManureApplicationID)
		' If(rate, "") yields the rate when it has a value and an empty string otherwise, so a
		' stored 12.5 shows as its number and a missing rate shows blank.
		text_PUm1ManureRate.Text = If(myPUM1ManureRate, "")
		LoadCombo(combo_PUm2ManureTypeID, "Ref_ManureType", myPUM2ManureTypeID)
		LoadCombo(combo_PUm2ManureApplicationID, "Ref_ManureApplication", myPUM2ManureApplicationID)
		text_PUm2ManureRate.Text = If(myPUM2ManureRate, "")
		LoadCombo(combo_PUm3ManureTypeID, "Ref_ManureType", myPUM3ManureTypeID)
		LoadCombo(combo_PUm3ManureApplicationID, "Ref_ManureApplication", myPUM3ManureApplicationID)
		text_PUm3ManureRate.Text = If(myPUM3ManureRate, "")
		LoadCombo(combo_PUm4ManureTypeID, "Ref_ManureType", myPUM4ManureTypeID)
		LoadCombo(combo_PUm4ManureApplicationID, "Ref_ManureApplication", myPUM4ManureApplicationID)
		text_PUm4ManureRate.Text = If(myPUM4ManureRate, "")
	End Sub

	' Display selected Location details on the form
	Private Sub displayDetailLocation(ByVal myTextLocation As TextBox, ByVal myComboSoilType As ComboBox)
		' With no location chosen, the name is cleared and the soil combo is emptied and disabled.
		If m_location Is Nothing Then
			myTextLocation.Text = ""															' Paddock name.
			displayDetailLocationReset(myComboSoilType) ' Paddock Soil Type.
		Else
			' DataUtil.convString is given "" as its fallback, so the name box receives a string.
			myTextLocation.Text = DataUtil.convString(m_location.LocationName, "")															' Paddock name.
			' Read as passed, this fills the combo from LocationSoil rows whose LocationID matches
			' the current location, using LocationSoilID as the value and SoilName as the text,
			' sorted ascending, with m_locationSoilID preselected. The combo is enabled only when
			' the call returns True.
			If m_dataUtil.populateCombo(myComboSoilType, "LocationSoil", "LocationID", m_location.ID, "LocationSoilID", "SoilName", "", SortSequences.Ascending, m_locationSoilID, False) = True Then ' Paddock soil type
				myComboSoilType.Enabled = True
			Else
				' The message shows the data layer's lastError. The reset afterwards leaves the
				' combo empty and disabled, so no soil can be picked from a list that failed to
				' load.
				MessageBox.Show("Error: loading combo '" & myComboSoilType.Name & "' for Table 'PaddockSection'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				displayDetailLocationReset(myComboSoilType)
			End If

		End If
	End Sub

	' Display blank Location details on the form
	Private Sub displayDetailLocationReset(ByVal myComboSoilType As ComboBox)
		' DataSource must be cleared before Items.Clear, because Windows Forms does not allow the
		' Items collection to change while a data source is bound. Swapping these two lines would
		' throw.
		myComboSoilType.DataSource = Nothing
		myComboSoilType.Items.Clear()
		' The combo stays disabled until displayDetailLocation fills it successfully and enables
		' it again.
		myComboSoilType.Enabled = False
	End Sub


#End Region

End Class
