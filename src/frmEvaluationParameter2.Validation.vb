' Validates and saves the evaluation parameter form's inputs, and keeps dependent controls in step
' with the user's choices. savePaddockDetails copies the paddock-history combos and manure-rate
' boxes into form fields and also stores them as user settings, keyed by the form's Name.
' entriesValidated checks the inputs needed by the selected evaluation model and marks each bad
' control on error_detail. The location handlers share one m_location object: setMyLocation picks
' it through a selection dialog, and displayDetailLocation then fills the given text box and soil
' combo from it. The change handlers enable or grey out dependent combos and labels, and fill a
' derived N estimate.
#Region " Imports "

Imports SoilMate.ApplicationForms
Imports System.Configuration
Imports SoilMate.Data.CustomEvaluation
Imports C1.Data
Imports SoilMate.Data
Imports SoilMate.Formatting
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel

#End Region

Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

#Region " Methods "

    ''' <summary>
    ''' Fills the PUM fields from the controls and then writes the same values to the user settings.
    ''' The combos cover three past-crop slots and four slots each for manure application and manure
    ''' type. A combo showing DBNull gives Nothing in its field and an empty string in its setting.
    ''' Any other value is converted to a nullable integer for the field, and to DataUtil.comboValue
    ''' for the setting.
    ''' </summary>
    Private Sub savePaddockDetails()

        ' IIf is a function and not a short-circuit operator, so both result arguments are
        ' evaluated before the condition picks one. The result comes back as Object and is
        ' assigned to the nullable field.
        PUM1PastPaddockCropID = Microsoft.VisualBasic.IIf(combo_PUm1PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1PastPaddockCropID.SelectedValue), Nothing)
        PUM2PastPaddockCropID = Microsoft.VisualBasic.IIf(combo_PUm2PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2PastPaddockCropID.SelectedValue), Nothing)
        PUM3PastPaddockCropID = Microsoft.VisualBasic.IIf(combo_PUm3PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3PastPaddockCropID.SelectedValue), Nothing)
        PUM1ManureApplicationID = Microsoft.VisualBasic.IIf(combo_PUm1ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue), Nothing)
        PUM2ManureApplicationID = Microsoft.VisualBasic.IIf(combo_PUm2ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue), Nothing)
        PUM3ManureApplicationID = Microsoft.VisualBasic.IIf(combo_PUm3ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue), Nothing)
        PUM4ManureApplicationID = Microsoft.VisualBasic.IIf(combo_PUm4ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue), Nothing)
        PUM1ManureTypeID = Microsoft.VisualBasic.IIf(combo_PUm1ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue), Nothing)
        PUM2ManureTypeID = Microsoft.VisualBasic.IIf(combo_PUm2ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue), Nothing)
        PUM3ManureTypeID = Microsoft.VisualBasic.IIf(combo_PUm3ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue), Nothing)
        PUM4ManureTypeID = Microsoft.VisualBasic.IIf(combo_PUm4ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue), Nothing)

        ' The rate fields are parsed from the text boxes by convNullableDecimal, while the
        ' settings further down store the raw text exactly as typed.
        PUM1ManureRate = DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)
        PUM2ManureRate = DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)
        PUM3ManureRate = DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)
        PUM4ManureRate = DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)

        'Save Evaluation details
        SaveSetting(ApplicationTitle, Me.Name, "PUm1PastPaddockCropID", IIf(Me.combo_PUm1PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm1PastPaddockCropID), ""))
        ' SaveSetting writes to the Visual Basic per-user settings store, under section Me.Name. A
        ' later load can therefore find these values by the same key names, such as
        ' PUm2PastPaddockCropID.
        SaveSetting(ApplicationTitle, Me.Name, "PUm2PastPaddockCropID", IIf(Me.combo_PUm2PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm2PastPaddockCropID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm3PastPaddockCropID", IIf(Me.combo_PUm3PastPaddockCropID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm3PastPaddockCropID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm1ManureApplicationID", IIf(Me.combo_PUm1ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm1ManureApplicationID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm2ManureApplicationID", IIf(Me.combo_PUm2ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm2ManureApplicationID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm3ManureApplicationID", IIf(Me.combo_PUm3ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm3ManureApplicationID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm4ManureApplicationID", IIf(Me.combo_PUm4ManureApplicationID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm4ManureApplicationID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm1ManureTypeID", IIf(Me.combo_PUm1ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm1ManureTypeID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm2ManureTypeID", IIf(Me.combo_PUm2ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm2ManureTypeID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm3ManureTypeID", IIf(Me.combo_PUm3ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm3ManureTypeID), ""))
        SaveSetting(ApplicationTitle, Me.Name, "PUm4ManureTypeID", IIf(Me.combo_PUm4ManureTypeID.SelectedValue IsNot DBNull.Value, DataUtil.comboValue(Me.combo_PUm4ManureTypeID), ""))
        ' Rates are stored unparsed, so a blank or non-numeric box is saved as that same text.
        SaveSetting(ApplicationTitle, Me.Name, "PUm1ManureRate", Me.text_PUm1ManureRate.Text)
        SaveSetting(ApplicationTitle, Me.Name, "PUm2ManureRate", Me.text_PUm2ManureRate.Text)
        SaveSetting(ApplicationTitle, Me.Name, "PUm3ManureRate", Me.text_PUm3ManureRate.Text)
        SaveSetting(ApplicationTitle, Me.Name, "PUm4ManureRate", Me.text_PUm4ManureRate.Text)

    End Sub

    ''' <summary>
    ''' Returns True only when every check for the current model passes. Each check runs even after
    ''' an earlier one has failed, so the user sees all problem controls at once instead of only the
    ''' first. The Select Case branches on the form field m_evalModelID. Any model without a Case is
    ''' accepted with no checks.
    ''' </summary>
    Private Function entriesValidated(ByVal EvalModelID As Integer) As Boolean
        Dim isValidated As Boolean = True
        ' Clearing first removes error marks left from an earlier attempt. Without it, a control
        ' the user has since corrected would still show its old error.
        Me.error_detail.Clear()

        ' Every message ends with m_dataUtil.lastError on a new line. That is the data utility's
        ' most recent error text, which may have nothing to do with the field being checked.
        Select Case m_evalModelID
            Case Recommendation.EvalModels.SoilMate_NPlanNGrain
                ' The planting date fails if it is empty or later than the harvest date, and equal
                ' dates pass. For example, a planting date one day after the harvest date sets the
                ' error here. The harvest date's own emptiness is checked separately below.
                If date_GrainPlantingDate.IsEmpty Or date_GrainPlantingDate.Value > date_GrainHarvestDate.Value Then
                    error_detail.SetError(date_GrainPlantingDate, "A Planting Date must be entered or Planting Date must be earlier than the Harvest Date." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If date_GrainHarvestDate.IsEmpty Then
                    error_detail.SetError(date_GrainHarvestDate, "A Harvest Date must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                ' The target yield must be non-blank and must also pass IsNumeric. With Or, both
                ' sides are evaluated, and either one failing rejects the value. For example,
                ' "12t" fails and "3.5" passes.
                If text_GrainTargetYield.Text = "" Or Not IsNumeric(text_GrainTargetYield.Text) Then
                    error_detail.SetError(text_GrainTargetYield, "An Expected Target Yield must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If text_GrainTargetProtein.Text = "" Or Not IsNumeric(text_GrainTargetProtein.Text) Then
                    error_detail.SetError(text_GrainTargetProtein, "An Expected Target Protein must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If text_Location.Text = "" Then
                    error_detail.SetError(text_Location, "A Location must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                ' The soil combo counts as unselected when its value is DBNull or 0. The DBNull
                ' test comes first so that the numeric comparison with 0 only runs on a real
                ' value.
                If combo_LocationSoil.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_LocationSoil, "A Location Soil Type must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                Else
                    If combo_LocationSoil.SelectedValue = 0 Then
                        error_detail.SetError(combo_LocationSoil, "A Location Soil Type must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                ' Harvest index and uptake efficiency are required only while in-crop N is ticked.
                ' When it is unticked, their boxes may hold anything.
                If chk_InCropN.Checked Then
                    If text_HarvestIndex.Text = "" Or Not IsNumeric(text_HarvestIndex.Text) Then
                        error_detail.SetError(text_HarvestIndex, "A valid Harvest Index must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                    If text_UptakeEfficiency.Text = "" Or Not IsNumeric(text_UptakeEfficiency.Text) Then
                        error_detail.SetError(text_UptakeEfficiency, "A valid Update Efficiency must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                ' The yield variance percentage is checked only while the variance option is
                ' ticked.
                If chkVariance.Checked Then
                    If text_YieldVariance.Text = "" Or Not IsNumeric(text_YieldVariance.Text) Then
                        error_detail.SetError(text_YieldVariance, "A valid Yield Variance Percentage must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
            ' The cotton model uses its own set of date, yield, location and soil controls,
            ' separate from the grain ones. So text_Location1 and combo_LocationSoil1 are checked
            ' here instead of text_Location and combo_LocationSoil.
            Case Recommendation.EvalModels.SoilMate_NPlanNCotton
                If date_CottonPlantingDate.IsEmpty Or date_CottonPlantingDate.Value > date_CottonHarvestDate.Value Then
                    Me.error_detail.SetError(date_CottonPlantingDate, "A Planting Date must be entered or Planting Date must be earlier than the Harvest Date." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If date_CottonHarvestDate.IsEmpty Then
                    Me.error_detail.SetError(date_CottonHarvestDate, "A Harvest Date must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If text_CottonTargetYield.Text = "" Or Not IsNumeric(text_CottonTargetYield.Text) Then
                    Me.error_detail.SetError(text_CottonTargetYield, "An Expected Target Yield must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                ' The preplant N percentage must be numeric, like the target yield.
                If text_cottonNAppliedPreplant.Text = "" Or Not IsNumeric(text_cottonNAppliedPreplant.Text) Then
                    Me.error_detail.SetError(text_cottonNAppliedPreplant, "An N Applied preplant percentage must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If text_Location1.Text = "" Then
                    error_detail.SetError(text_Location1, "A Location must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If combo_LocationSoil1.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_LocationSoil1, "A Location Soil Type must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                ElseIf combo_LocationSoil1.SelectedValue = 0 Then
                    error_detail.SetError(combo_LocationSoil1, "A Location Soil Type must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If chkVarianceCotton.Checked Then
                    If text_VarianceCotton.Text = "" Or Not IsNumeric(text_VarianceCotton.Text) Then
                        Me.error_detail.SetError(text_VarianceCotton, "A valid Yield Variance Percentage must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                ' The factor combos follow one pattern: DBNull or 0 means nothing was chosen, and
                ' both cases give the same message.
                If combo_ProductionType.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_ProductionType, "A Production Type must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                Else
                    If combo_ProductionType.SelectedValue = 0 Then
                        error_detail.SetError(combo_ProductionType, "A Production Type must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                If combo_PreviousCropFactor.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_PreviousCropFactor, "A Previous Crop factor must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                Else
                    If combo_PreviousCropFactor.SelectedValue = 0 Then
                        error_detail.SetError(combo_PreviousCropFactor, "A Previous Crop factor must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                If combo_SoilTypeFactor.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_SoilTypeFactor, "A Soil Type factor must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                Else
                    If combo_SoilTypeFactor.SelectedValue = 0 Then
                        error_detail.SetError(combo_SoilTypeFactor, "A Soil Type factor must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                If combo_SoilTypeFactor.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_SoilTypeFactor, "A Soil Type factor must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                Else
                    If combo_SoilTypeFactor.SelectedValue = 0 Then
                        error_detail.SetError(combo_SoilTypeFactor, "A Soil Type factor must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                If combo_SoilStructureFactor.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_SoilStructureFactor, "A Soil Structure factor must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                Else
                    If combo_SoilStructureFactor.SelectedValue = 0 Then
                        error_detail.SetError(combo_SoilStructureFactor, "A Soil Structure factor must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                If combo_RegionClimate.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_RegionClimate, "A region climate must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                Else
                    If combo_RegionClimate.SelectedValue = 0 Then
                        error_detail.SetError(combo_RegionClimate, "A region climate must be entered." + vbNewLine + m_dataUtil.lastError)
                        isValidated = False
                    End If
                End If
                ' The P and K build-up periods are only tested for being blank. Unlike the yield
                ' fields, any non-blank text passes.
                If text_BuildUpPeriod_P.Text = "" Then
                    error_detail.SetError(text_BuildUpPeriod_P, "A build up period for P must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
                If text_BuildUpPeriod_K.Text = "" Then
                    error_detail.SetError(text_BuildUpPeriod_K, "A build up period for K must be entered." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
            ' The sugarcane model checks only the district. A district value of 0 is treated as
            ' unselected.
            Case Recommendation.EvalModels.SoilMate_Sugarcane
                If combo_District.SelectedValue = 0 Then
                    error_detail.SetError(combo_District, "A district must be selected." + vbNewLine + m_dataUtil.lastError)
                    isValidated = False
                End If
        End Select
        Return isValidated
    End Function

#End Region

#Region " Button Event "

    ''' <summary>
    ''' Closes the form without calling savePaddockDetails, so nothing is written to the settings
    ''' from this path.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region " Location Select "

    ''' <summary>
    ''' The grain location controls and the cotton location controls (suffix 1) both go through
    ''' setMyLocation. Both therefore share and replace the same m_location.
    ''' </summary>
    Private Sub button_LocationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_LocationSelect.Click
        setMyLocation(text_Location, combo_LocationSoil)
    End Sub

    Private Sub button_LocationSelect1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_LocationSelect1.Click
        setMyLocation(text_Location1, combo_LocationSoil1)
    End Sub
    ''' <summary>
    ''' Lets the user choose a location and then refreshes the given text box and soil combo. The
    ''' dialog's starting ID is -1 by default. It is the current location's ID when m_location is
    ''' set. Otherwise it is the saved System/DefaultLocationID setting, provided that setting
    ''' passes validateLong.
    ''' </summary>
    Private Sub setMyLocation(ByVal myTextLocation As TextBox, ByVal myComboSoilType As ComboBox)

        Dim initID As Long = -1       'Set to Default values
        Dim mySetting As String

        If m_location Is Nothing Then
            'Check default setting
            mySetting = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")
            ' A missing or invalid saved setting (the default is an empty string) leaves initID at
            ' -1, so the dialog opens with no preset choice.
            If m_dataUtil.validateLong(mySetting, False, False) Then
                initID = CLng(mySetting)
            End If
        Else
            initID = m_location.ID
        End If

        'Select the location
        Dim frmSelect As New frmListSelection(New Data.Location, initID, Nothing, False)
        With frmSelect
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' A Location object is created on the first pick, so loadDetail has an instance to
                ' fill.
                If m_location Is Nothing Then
                    m_location = New Data.Location
                End If

                ' If loading the chosen location fails, m_location is cleared, so the display
                ' below shows an empty location and a disabled soil combo. Only a successful load
                ' is saved as the new default location for next time.
                If Not m_location.loadDetail(EditModes.Edit, .ID) Then
                    m_location = Nothing
                Else
                    'Save setting
                    SaveSetting(ApplicationTitle, "System", "DefaultLocationID", .ID)
                End If
            End If
            ' The dialog is disposed, and the display is refreshed, whether the user pressed OK or
            ' cancelled. After a cancel, the controls simply show the current m_location again.
            .Dispose()
            displayDetailLocation(myTextLocation, myComboSoilType)
        End With

    End Sub

    ''' <summary>
    ''' Shows m_location in the given controls. With no location, the text is blanked and the soil
    ''' combo is emptied and disabled.
    ''' </summary>
    Private Sub displayDetailLocation(ByVal myTextLocation As TextBox, ByVal myComboSoilType As ComboBox)

        If m_location Is Nothing Then
            myTextLocation.Text = ""
            displayDetailLocationReset(myComboSoilType)
        Else
            myTextLocation.Text = Data.DataUtil.convString(m_location.LocationName, "")
            ' Fills the soil combo from LocationSoil rows whose LocationID matches the current
            ' location. Each item shows SoilName, uses LocationSoilID as its value, and is sorted
            ' ascending. The combo then tries to preselect m_locationSoilID.
            If Not m_dataUtil.populateCombo(myComboSoilType, "LocationSoil", _
                             "LocationID", m_location.ID, "LocationSoilID", "SoilName", "", _
                             SortSequences.Ascending, m_locationSoilID, False) Then
                MessageBox.Show("Error: loading combo '" & myComboSoilType.Name & "' for Table 'PaddockSection'" & vbNewLine & _
                                m_dataUtil.lastError, _
                                ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' If loading fails, the error is shown and the combo is reset, so a partly filled
                ' list is never left enabled.
                displayDetailLocationReset(myComboSoilType)
            Else
                myComboSoilType.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' DataSource must be set to Nothing before Items.Clear. A Windows Forms combo does not allow
    ''' its Items collection to change while it is bound to a data source.
    ''' </summary>
    Private Sub displayDetailLocationReset(ByVal myComboSoilType As ComboBox)
        myComboSoilType.DataSource = Nothing
        myComboSoilType.Items.Clear()
        myComboSoilType.Enabled = False
    End Sub

#End Region

#Region " Combo  Changed "

    ''' <summary>
    ''' SelectedItem(0) reads the first column of the selected item. Plant type is enabled only for
    ''' the CROP_PLANT class. Any other class disables it and greys its label but leaves its current
    ''' value unchanged.
    ''' </summary>
    Private Sub Combo_CropClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_CropClass.SelectedIndexChanged
        If Combo_CropClass.SelectedItem(0) = CROP_CLASS.CROP_PLANT Then
            Combo_PlantType.Enabled = True
            lblPlantType.ForeColor = Color.Black
        Else
            Combo_PlantType.Enabled = False
            lblPlantType.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Legume type, harvested and dry-mass rating apply only when the plant type is Legume. For any
    ''' other type, they are set back to 0 before being disabled. This means a value picked earlier
    ''' for a legume does not stay behind a greyed-out control.
    ''' </summary>
    Private Sub Combo_PlantType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_PlantType.SelectedIndexChanged
        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
            lblHarvested.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True
            lblDryMassRating.ForeColor = Color.Black
        Else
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

    ''' <summary>
    ''' Irrigation controls are enabled only when the first column of the selected item equals 1.
    ''' Any other value passes False to enableIrrigation.
    ''' </summary>
    Private Sub Combo_Irrigation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Irrigation.SelectedIndexChanged
        If Combo_Irrigation.SelectedItem(0) = 1 Then
            enableIrrigation(True)
        Else
            enableIrrigation(False)
        End If
    End Sub

    ''' <summary>
    ''' A mill by-product value other than 0 enables the application rate. Choosing 0 resets the
    ''' rate combo to 0 and disables it, matching the 0 meaning "none" used by the validation
    ''' checks.
    ''' </summary>
    Private Sub combo_millbyproduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_millbyproduct.SelectedIndexChanged
        If combo_millbyproduct.SelectedItem(0) <> 0 Then
            Combo_MillByProductRate.Enabled = True
            lblAppRate.ForeColor = Color.Black
        Else
            Combo_MillByProductRate.SelectedValue = 0
            Combo_MillByProductRate.Enabled = False
            lblAppRate.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' The N estimate is the N concentration times the irrigation volume. For example, 2.5 and 4
    ''' give "10". It is recalculated only when the concentration text changes, and only when both
    ''' boxes are numeric. Otherwise the previous estimate is left as it is.
    ''' </summary>
    Private Sub Text_NConcentration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_NConcentration.TextChanged
        If IsNumeric(Text_NConcentration.Text) And IsNumeric(text_IrrigationVolume.Text) Then text_NEstimate.Text = CStr(CDbl(Text_NConcentration.Text) * CDbl(text_IrrigationVolume.Text))
    End Sub

#End Region

End Class
