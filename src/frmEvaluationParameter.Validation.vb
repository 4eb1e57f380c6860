' Moves paddock history and model inputs between the controls of frmEvaluationParameter and the
' LabTestPrelogged object held by m_labTestPreloggedUtil, and checks the entries the selected
' evaluation model needs. savePaddockDetails copies the past-crop, manure-type, manure-application
' and manure-rate controls onto that object, then records each choice with SaveSetting under a
' section named after the form. entriesValidated picks its checks from the m_evalModelID field,
' flags each failing control through error_detail and returns False if any check failed. For the
' sugarcane model it does not check anything; it copies the entered values onto the same
' LabTestPrelogged object. The remaining handlers close the form or pass one of two location text
' box and soil combo pairs to setMyLocation.
Imports SoilMate.Data
Imports SoilMate.Common
Imports SoilMate.Com.Objects
Imports SoilMate.ExceptionHandler
Imports System.Data.SqlClient

Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works in two passes over the same controls: first it writes onto LabTestPrelogged, then it
    ''' records each control's value with SaveSetting, keyed by the property name under a section
    ''' equal to the form's Name. A combo whose SelectedValue is DBNull leaves its LabTestPrelogged
    ''' property unchanged but saves an empty string as its setting, so the object keeps any earlier
    ''' value while the stored setting is blanked.
    ''' </summary>
    Private Sub savePaddockDetails()

        ' Is DBNull.Value compares against the single DBNull instance, so a SelectedValue of
        ' Nothing is not caught by this test and goes on to convToNullableInteger.
        If Not Me.combo_PUm1PastPaddockCropID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm1PastPaddockCropID = DataUtil.convToNullableInteger(combo_PUm1PastPaddockCropID.SelectedValue)
        End If
        If Not Me.combo_PUm2PastPaddockCropID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm2PastPaddockCropID = DataUtil.convToNullableInteger(combo_PUm2PastPaddockCropID.SelectedValue)
        End If
        If Not Me.combo_PUm3PastPaddockCropID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm3PastPaddockCropID = DataUtil.convToNullableInteger(combo_PUm3PastPaddockCropID.SelectedValue)
        End If


        ' Manure rows 1 to 4 each have an application combo and a type combo, while past crops
        ' have only rows 1 to 3.
        If Not Me.combo_PUm1ManureApplicationID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureApplicationID = DataUtil.convToNullableInteger(combo_PUm1ManureApplicationID.SelectedValue)
        End If
        If Not Me.combo_PUm2ManureApplicationID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureApplicationID = DataUtil.convToNullableInteger(combo_PUm2ManureApplicationID.SelectedValue)
        End If
        If Not Me.combo_PUm3ManureApplicationID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureApplicationID = DataUtil.convToNullableInteger(combo_PUm3ManureApplicationID.SelectedValue)
        End If
        If Not Me.combo_PUm4ManureApplicationID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureApplicationID = DataUtil.convToNullableInteger(combo_PUm4ManureApplicationID.SelectedValue)
        End If

        If Not Me.combo_PUm1ManureTypeID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureTypeID = DataUtil.convToNullableInteger(combo_PUm1ManureTypeID.SelectedValue)
        End If
        If Not Me.combo_PUm2ManureTypeID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureTypeID = DataUtil.convToNullableInteger(combo_PUm2ManureTypeID.SelectedValue)
        End If
        If Not Me.combo_PUm3ManureTypeID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureTypeID = DataUtil.convToNullableInteger(combo_PUm3ManureTypeID.SelectedValue)
        End If
        If Not Me.combo_PUm4ManureTypeID.SelectedValue Is DBNull.Value Then
            Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureTypeID = DataUtil.convToNullableInteger(combo_PUm4ManureTypeID.SelectedValue)
        End If

        ' Rates have no DBNull-style guard: whatever convNullableDecimal returns for the text
        ' replaces the previous rate, including the result for an empty box.
        Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureRate = DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)
        Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureRate = DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)
        Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureRate = DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)
        Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureRate = DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)

        ' Settings pass: DataUtil.comboValue supplies the stored text for a chosen combo, and an
        ' empty string stands for no choice. A combo left on DBNull therefore overwrites an
        ' earlier saved value instead of keeping it.
        If Not Me.combo_PUm1PastPaddockCropID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm1PastPaddockCropID", DataUtil.comboValue(combo_PUm1PastPaddockCropID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm1PastPaddockCropID", "")
        End If
        If Not Me.combo_PUm2PastPaddockCropID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm2PastPaddockCropID", DataUtil.comboValue(combo_PUm2PastPaddockCropID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm2PastPaddockCropID", "")
        End If
        If Not Me.combo_PUm3PastPaddockCropID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm3PastPaddockCropID", DataUtil.comboValue(combo_PUm3PastPaddockCropID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm3PastPaddockCropID", "")
        End If

        ' From here settings are written per manure row in the order type, application, rate. Each
        ' SaveSetting call writes its own key, so the order has no effect on what is stored.
        If Not Me.combo_PUm1ManureTypeID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm1ManureTypeID", DataUtil.comboValue(combo_PUm1ManureTypeID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm1ManureTypeID", "")
        End If
        If Not Me.combo_PUm1ManureApplicationID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm1ManureApplicationID", DataUtil.comboValue(combo_PUm1ManureApplicationID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm1ManureApplicationID", "")
        End If
        ' The raw text is saved, not the converted decimal. An entry of 12.5 is stored as the
        ' string 12.5, and a non-numeric entry is stored unchanged as well.
        SaveSetting(ApplicationTitle, Me.Name, "PUm1ManureRate", text_PUm1ManureRate.Text)

        If Not Me.combo_PUm2ManureTypeID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm2ManureTypeID", DataUtil.comboValue(combo_PUm2ManureTypeID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm2ManureTypeID", "")
        End If
        If Not Me.combo_PUm2ManureApplicationID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm2ManureApplicationID", DataUtil.comboValue(combo_PUm2ManureApplicationID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm2ManureApplicationID", "")
        End If
        SaveSetting(ApplicationTitle, Me.Name, "PUm2ManureRate", text_PUm2ManureRate.Text)

        If Not Me.combo_PUm3ManureTypeID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm3ManureTypeID", DataUtil.comboValue(combo_PUm3ManureTypeID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm3ManureTypeID", "")
        End If
        If Not Me.combo_PUm3ManureApplicationID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm3ManureApplicationID", DataUtil.comboValue(combo_PUm3ManureApplicationID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm3ManureApplicationID", "")
        End If
        SaveSetting(ApplicationTitle, Me.Name, "PUm3ManureRate", text_PUm3ManureRate.Text)

        If Not Me.combo_PUm4ManureTypeID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm4ManureTypeID", DataUtil.comboValue(combo_PUm4ManureTypeID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm4ManureTypeID", "")
        End If
        If Not Me.combo_PUm4ManureApplicationID.SelectedValue Is DBNull.Value Then
            SaveSetting(ApplicationTitle, Me.Name, "PUm4ManureApplicationID", DataUtil.comboValue(combo_PUm4ManureApplicationID))
        Else
            SaveSetting(ApplicationTitle, Me.Name, "PUm4ManureApplicationID", "")
        End If
        SaveSetting(ApplicationTitle, Me.Name, "PUm4ManureRate", text_PUm4ManureRate.Text)
    End Sub


    ''' <summary>
    ''' Chooses its checks from the m_evalModelID field. Every check in the chosen case runs even
    ''' after an earlier one fails, so all bad controls are flagged in a single pass. The result is
    ''' False if any check failed. A model with no Case here leaves the result True.
    ''' </summary>
    Private Function entriesValidated(ByVal EvalModelID As Int32) As Boolean

        ' Starts as True and is only ever set to False, so a later passing check cannot undo an
        ' earlier failure.
        entriesValidated = True


        'Clear any previous error messages
        error_detail.Clear()
        ' There is no Case Else, so an unlisted model skips every check and returns True.
        Select Case m_evalModelID
            ' Grain N plan: planting and harvest dates, target yield, target protein, location and
            ' location soil type are always required. Harvest index and uptake efficiency are
            ' required only when chk_InCropN is ticked, and yield variance only when chkVariance
            ' is ticked.
            Case Recommendation.EvalModels.SoilMate_NPlanNGrain
                'is a date entered?
                If Me.date_GrainPlantingDate.IsEmpty Or Me.date_GrainPlantingDate.Value > Me.date_GrainHarvestDate.Value Then
                    ' VB's Or evaluates both operands, so the date comparison runs even when the
                    ' planting date is empty. An empty planting date and a planting date later
                    ' than harvest both get this one message. For example, planting on day 20 with
                    ' harvest on day 10 fails. Equal dates pass because the test is strictly
                    ' greater than.
                    error_detail.SetError(date_GrainPlantingDate, "A Planting Date must be entered or Planting Date must be earlier than the Harvest Date." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If
                ' The harvest date has its own emptiness check, separate from the ordering test
                ' above, and gets its own message on its own control.
                If Me.date_GrainHarvestDate.IsEmpty Then
                    error_detail.SetError(date_GrainHarvestDate, "A Harvest Date must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                ' IsNumeric also rejects an empty string, so an empty box fails both halves of the
                ' test. A value such as 3.5 passes, and 3.5t fails.
                If Me.text_GrainTargetYield.Text = "" Or Not IsNumeric(Me.text_GrainTargetYield.Text) Then
                    error_detail.SetError(text_GrainTargetYield, "An Expected Target Yield must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                ' Target protein is checked only for being numeric; no range is enforced, so a
                ' negative value passes.
                If Me.text_GrainTargetProtein.Text = "" Or Not IsNumeric(Me.text_GrainTargetProtein.Text) Then
                    error_detail.SetError(text_GrainTargetProtein, "An Expected Target Protein must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                ' Location only has to be non-empty; its content is not otherwise checked.
                If Me.text_Location.Text = "" Then
                    error_detail.SetError(text_Location, "A Location must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                ' Soil type fails both when no value is bound (DBNull) and when the value is 0, so
                ' a list row whose value is 0 counts as no selection. The zero test sits in the
                ' Else branch so it never compares DBNull with 0.
                If Me.combo_LocationSoil.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_LocationSoil, "A Location Soil Type must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                Else
                    If Me.combo_LocationSoil.SelectedValue = 0 Then
                        error_detail.SetError(combo_LocationSoil, "A Location Soil Type must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If

                ' When in-crop N is unticked, the harvest index and uptake efficiency boxes may
                ' hold anything, including text.
                If Me.chk_InCropN.Checked Then
                    If Me.text_HarvestIndex.Text = "" Or Not IsNumeric(Me.text_HarvestIndex.Text) Then
                        error_detail.SetError(text_HarvestIndex, "A valid Harvest Index must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                    If Me.text_UptakeEfficiency.Text = "" Or Not IsNumeric(Me.text_UptakeEfficiency.Text) Then
                        error_detail.SetError(text_UptakeEfficiency, "A valid Update Efficiency must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If

                ' Yield variance percentage is checked only for being numeric, not against a
                ' range, so -5 or 250 both pass.
                If Me.chkVariance.Checked Then
                    If Me.text_YieldVariance.Text = "" Or Not IsNumeric(Me.text_YieldVariance.Text) Then
                        error_detail.SetError(text_YieldVariance, "A valid Yield Variance Percentage must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If

            ' Cotton N plan has its own dates, yield and preplant N controls. It uses the second
            ' location pair, text_Location1 and combo_LocationSoil1, which button_LocationSelect1
            ' passes to setMyLocation. It also checks production type, the factor combos, region
            ' climate, and the P and K build-up periods.
            Case Recommendation.EvalModels.SoilMate_NPlanNCotton


                'is a date entered?
                If Me.date_CottonPlantingDate.IsEmpty Or Me.date_CottonPlantingDate.Value > Me.date_CottonHarvestDate.Value Then
                    ' Same rule as for grain: an empty planting date and a planting date later
                    ' than harvest both fail under one message.
                    error_detail.SetError(Me.date_CottonPlantingDate, "A Planting Date must be entered or Planting Date must be earlier than the Harvest Date." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If
                If Me.date_CottonHarvestDate.IsEmpty Then
                    error_detail.SetError(Me.date_CottonHarvestDate, "A Harvest Date must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                ' Cotton target yield uses the same empty-or-non-numeric test as the grain target
                ' yield.
                If Me.text_CottonTargetYield.Text = "" Or Not IsNumeric(Me.text_CottonTargetYield.Text) Then
                    error_detail.SetError(Me.text_CottonTargetYield, "An Expected Target Yield must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                ' Preplant N percentage must be numeric, but no 0 to 100 range is enforced, so 120
                ' passes.
                If Me.text_cottonNAppliedPreplant.Text = "" Or Not IsNumeric(Me.text_cottonNAppliedPreplant.Text) Then
                    error_detail.SetError(text_cottonNAppliedPreplant, "An N Applied preplant percentage must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                If Me.text_Location1.Text = "" Then
                    error_detail.SetError(text_Location1, "A Location must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                ' The ElseIf gives the same DBNull-then-zero order as the grain soil check, so 0
                ' is never compared with DBNull.
                If Me.combo_LocationSoil1.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_LocationSoil1, "A Location Soil Type must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                ElseIf Me.combo_LocationSoil1.SelectedValue = 0 Then
                    error_detail.SetError(combo_LocationSoil1, "A Location Soil Type must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                ' If yield variance is to be set
                If Me.chkVarianceCotton.Checked Then
                    ' Checked only when chkVarianceCotton is ticked; otherwise the box is ignored.
                    If Me.text_VarianceCotton.Text = "" Or Not IsNumeric(Me.text_VarianceCotton.Text) Then
                        error_detail.SetError(text_VarianceCotton, "A valid Yield Variance Percentage must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If

                'Production Type
                If Me.combo_ProductionType.SelectedValue Is DBNull.Value Then
                    ' Production type, and each factor combo below, follows the same rule: a
                    ' DBNull or a 0 value both count as not entered.
                    error_detail.SetError(combo_ProductionType, "A Production Type must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                Else
                    If Me.combo_ProductionType.SelectedValue = 0 Then
                        error_detail.SetError(combo_ProductionType, "A Production Type must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If

                'Previous crop factor 
                If Me.combo_PreviousCropFactor.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_PreviousCropFactor, "A Previous Crop factor must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                Else
                    If Me.combo_PreviousCropFactor.SelectedValue = 0 Then
                        error_detail.SetError(combo_PreviousCropFactor, "A Previous Crop factor must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If

                'Soil Type factor 
                If Me.combo_SoilTypeFactor.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_SoilTypeFactor, "A Soil Type factor must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                Else
                    If Me.combo_SoilTypeFactor.SelectedValue = 0 Then
                        error_detail.SetError(combo_SoilTypeFactor, "A Soil Type factor must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If

                If Me.combo_SoilTypeFactor.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_SoilTypeFactor, "A Soil Type factor must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                Else
                    If Me.combo_SoilTypeFactor.SelectedValue = 0 Then
                        error_detail.SetError(combo_SoilTypeFactor, "A Soil Type factor must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If


                If Me.combo_SoilStructureFactor.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_SoilStructureFactor, "A Soil Structure factor must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                Else
                    If Me.combo_SoilStructureFactor.SelectedValue = 0 Then
                        error_detail.SetError(combo_SoilStructureFactor, "A Soil Structure factor must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If

                ' Region climate uses the same DBNull-or-zero rule as the factor combos.
                If Me.combo_RegionClimate.SelectedValue Is DBNull.Value Then
                    error_detail.SetError(combo_RegionClimate, "A region climate must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                Else
                    If Me.combo_RegionClimate.SelectedValue = 0 Then
                        error_detail.SetError(combo_RegionClimate, "A region climate must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                        entriesValidated = False
                    End If
                End If


                ' The P and K build-up periods only need to be non-empty. Unlike the yield fields
                ' they are not tested with IsNumeric, so text such as two passes.
                If Me.text_BuildUpPeriod_P.Text = "" Then
                    error_detail.SetError(text_BuildUpPeriod_P, "A build up period for P must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

                If Me.text_BuildUpPeriod_K.Text = "" Then
                    error_detail.SetError(text_BuildUpPeriod_K, "A build up period for K must be entered." & vbCrLf & Me.m_dataUtil.lastError)
                    entriesValidated = False
                End If

            ' Sugarcane sets no error and never sets the result to False, so this case always
            ' returns True. It copies entered values onto LabTestPrelogged, so calling this
            ' function also updates that object for this model.
            Case Recommendation.EvalModels.SoilMate_Sugarcane
                ' ID combos are copied only when their value is nonzero, so a 0 leaves the earlier
                ' ID on the object. The comparison is late bound on the Object returned by
                ' SelectedValue.
                If (Me.combo_District.SelectedValue <> 0) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.DistrictID = Me.combo_District.SelectedValue
                End If

                ' Numeric boxes are copied with CDec only when IsNumeric accepts the text.
                ' Otherwise the property keeps its earlier value; for example, an empty box does
                ' not clear AvgBlockYield.
                If IsNumeric(Me.text_ABY.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.AvgBlockYield = CDec(Me.text_ABY.Text)
                End If

                If IsNumeric(Me.Text_ADYP.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.AdjustedYieldPotential = CDec(Me.Text_ADYP.Text)
                End If

                If (Me.Combo_CropClass.SelectedValue <> 0) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.CropClassID = Me.Combo_CropClass.SelectedValue
                End If

                If IsNumeric(Me.text_DYP.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.DistrictYieldPotential = CDec(Me.text_DYP.Text)
                End If

                If (Me.Combo_DryMassRating.SelectedValue <> 0) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID = Me.Combo_DryMassRating.SelectedValue
                End If

                ' Irrigation is assigned straight from SelectedValue with no zero test, unlike the
                ' ID combos around it.
                Me.m_labTestPreloggedUtil.LabTestPrelogged.Irrigation = Me.Combo_Irrigation.SelectedValue

                If IsNumeric(Me.text_IrrigationVolume.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.IrrigationVolume = CDec(Me.text_IrrigationVolume.Text)
                End If

                If IsNumeric(Me.Text_KConcentration.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration = CDec(Me.Text_KConcentration.Text)
                End If

                If IsNumeric(Me.text_KEstimate.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate = CDec(Me.text_KEstimate.Text)
                End If

                ' LegumeCropHarvested is likewise copied without any test, so whatever the combo
                ' holds, including 0, reaches the object.
                Me.m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested = Me.Combo_Harvested.SelectedValue

                If (Me.Combo_LegumeCrop.SelectedValue <> 0) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID = Me.Combo_LegumeCrop.SelectedValue
                End If

                ' The mill by-product rate and the mill by-product ID come from two separate
                ' combos. Each is copied only when its own value is nonzero.
                If (Me.Combo_MillByProductRate.SelectedValue <> 0) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate = Me.Combo_MillByProductRate.SelectedValue
                End If

                If (Me.combo_millbyproduct.SelectedValue <> 0) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID = Me.combo_millbyproduct.SelectedValue
                End If

                ' N, K and S each have a concentration box and an estimate box, copied
                ' independently. Filling one of a pair does not require the other.
                If IsNumeric(Me.Text_NConcentration.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration = CDec(Me.Text_NConcentration.Text)
                End If

                If IsNumeric(Me.text_NEstimate.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate = CDec(Me.text_NEstimate.Text)
                End If

                If IsNumeric(Me.text_NonTestedNitricK.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.NonTestedNitricK = CDec(Me.text_NonTestedNitricK.Text)
                End If

                If (Me.Combo_PlantType.SelectedValue <> 0) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID = Me.Combo_PlantType.SelectedValue
                End If

                If IsNumeric(Me.Text_SConcentration.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration = CDec(Me.Text_SConcentration.Text)
                End If

                If IsNumeric(Me.text_SEstimate.Text) Then
                    Me.m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate = CDec(Me.text_SEstimate.Text)
                End If

                If lbxSelectedPaddocks.Items.Count > 0 Then

                    Dim item As Object
                    For Each item In Me.lbxSelectedPaddocks.Items
                    Next
                End If


        End Select
    End Function


    ''' <summary>
    ''' Closes the form directly. This handler runs neither entriesValidated nor savePaddockDetails,
    ''' so nothing entered is saved through it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Passes the first location pair to setMyLocation. These are the controls the grain case of
    ''' entriesValidated checks.
    ''' </summary>
    Private Sub button_LocationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_LocationSelect.Click

        setMyLocation(Me.text_Location, Me.combo_LocationSoil)


    End Sub
    ''' <summary>
    ''' Passes the second location pair, the one the cotton case of entriesValidated checks, to the
    ''' same setMyLocation routine.
    ''' </summary>
    Private Sub button_LocationSelect1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_LocationSelect1.Click

        setMyLocation(Me.text_Location1, Me.combo_LocationSoil1)


    End Sub

End Class
