' Fills the cotton and sugarcane input controls of the purchase-order detail form from the current
' item in m_POItem. For cotton, each field takes the stored value when it has one and otherwise
' falls back to a saved setting read under the application title, the form name and a "Cotton_..."
' key; when the item has no cotton data at all, every field comes from those settings. The
' location is looked up through _smDB.LocationSoils, which sets m_location, m_locationID and
' m_locationSoilID before displayDetailLocation and displayPastPaddockDetails run. Sugarcane
' copies only the stored values and the associated paddocks, and uses no saved settings.
Imports SoilMate.Data

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form


#Region "Cotton"

    Private Sub loadCottonData()
        ' This runs before any combo below is given a selected value, in both branches.
        loadCottonCombos()

        If m_POItem.CottonData IsNot Nothing Then

            Dim cottonD As CotNData = m_POItem.CottonData

            ' A stored value always wins; the saved setting is only a fallback for fields the item
            ' leaves empty.
            If cottonD.PlantingDate.HasValue Then
                date_CottonPlantingDate.Value = cottonD.PlantingDate.Value
            Else
                ' The empty Catch means a missing or unconvertible setting leaves the picker on
                ' its current value instead of stopping the load.
                Try
                    date_CottonPlantingDate.Value = GetSettingDate(ApplicationTitle(), Me.Name, "Cotton_PlantingDate", Nothing)
                Catch ex As Exception
                End Try
            End If

            If cottonD.HarvestDate.HasValue Then
                date_CottonHarvestDate.Value = cottonD.HarvestDate.Value
            Else
                Try
                    date_CottonHarvestDate.Value = GetSettingDate(ApplicationTitle(), Me.Name, "Cotton_HarvestDate", Nothing)
                Catch ex As Exception
                End Try
            End If

            If cottonD.TargetYieldLow.HasValue Then
                ' The numeric value is turned into text by Visual Basic's implicit conversion.
                text_CottonTargetYieldLow.Text = cottonD.TargetYieldLow.Value
            Else
                Try
                    text_CottonTargetYieldLow.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_TargetYieldLow", "")
                Catch ex As Exception
                End Try
            End If

            If cottonD.TargetYield.HasValue Then
                text_CottonTargetYield.Text = cottonD.TargetYield.Value
            Else
                Try
                    text_CottonTargetYield.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_TargetYield", "")
                Catch ex As Exception
                End Try
            End If

            If cottonD.TargetYieldHigh.HasValue Then
                text_CottonTargetYieldHigh.Text = cottonD.TargetYieldHigh.Value
            Else
                Try
                    text_CottonTargetYieldHigh.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_TargetYieldHigh", "")
                Catch ex As Exception
                End Try
            End If

            ' The pre-plant and post-plant nitrogen boxes are kept as complements that add up to
            ' 100, so a stored 70 shows 70 and 30.
            If cottonD.AppliedPrePlant.HasValue Then
                text_cottonNAppliedPreplant.Text = cottonD.AppliedPrePlant.Value
                text_cottonNAppliedPostplant.Text = 100 - cottonD.AppliedPrePlant.Value
            Else
                Try
                    ' An empty setting leaves 0 here, giving 0 pre-plant and 100 post-plant.
                    Dim nApplP As Decimal = 0.0
                    If GetSetting(ApplicationTitle(), Me.Name, "Cotton_NAppliedPrePlant", "") <> "" Then
                        ' A non-numeric setting throws when converted to Decimal, and the Catch
                        ' then shows 100 pre-plant and 0 post-plant.
                        nApplP = GetSetting(ApplicationTitle(), Me.Name, "Cotton_NAppliedPrePlant", "")
                    End If
                    text_cottonNAppliedPreplant.Text = nApplP
                    text_cottonNAppliedPostplant.Text = 100 - nApplP
                Catch ex As Exception
                    text_cottonNAppliedPreplant.Text = 100
                    text_cottonNAppliedPostplant.Text = 0
                End Try
            End If

            If cottonD.ClimateID.HasValue Then
                LoadCombo(combo_RegionClimate, "Ref_Climate", cottonD.ClimateID.Value, "ClimateID")
            End If

            If cottonD.ProductionTypeID.HasValue Then
                LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", cottonD.ProductionTypeID)
            End If

            ' The production type ID is passed to LoadComboPlus with the Cotton_ProductionTypeID
            ' column, so the previous-crop combo is loaded only when both IDs are present.
            If cottonD.PreviousCropFactorID.HasValue And cottonD.ProductionTypeID.HasValue Then
                LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", cottonD.PreviousCropFactorID, "Cotton_ProductionTypeID", cottonD.ProductionTypeID.Value, "Cotton_PreviousCrop_FactorID", "Description")
            End If

            If cottonD.BuildUpPeriodK.HasValue Then
                text_BuildUpPeriod_K.Text = cottonD.BuildUpPeriodK.Value
            Else
                Try
                    text_BuildUpPeriod_K.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_BuildUpPeriodK", "")
                Catch ex As Exception
                End Try
            End If

            If cottonD.BuildUpPeriodP.HasValue Then
                text_BuildUpPeriod_P.Text = cottonD.BuildUpPeriodP.Value
            Else
                Try
                    text_BuildUpPeriod_P.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_BuildUpPeriodP", "")
                Catch ex As Exception
                End Try
            End If

            If cottonD.SoilStructureFactorID.HasValue Then
                LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", cottonD.SoilStructureFactorID.Value)
            End If

            If cottonD.SoilTypeFactorID.HasValue Then
                LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", cottonD.SoilTypeFactorID.Value)
            End If

            ' Reset first so that an ID left over from an earlier load is not reused when neither
            ' the item nor the setting supplies one.
            m_locationID = 0
            If cottonD.LocationID.HasValue Then
                m_locationID = cottonD.LocationID.Value
            Else
                Try
                    ' An empty or non-numeric setting throws on conversion, which leaves the ID at
                    ' 0.
                    m_locationID = GetSetting(ApplicationTitle(), Me.Name, "Cotton_Location", "")
                Catch ex As Exception
                End Try
            End If
            ' The ID is tested as a Boolean, so any nonzero value goes on to the lookup and 0
            ' skips it.
            If m_locationID Then
                Dim locSoil As SoilMate.Linq.LocationSoil
                ' Only the first soil row for the location is needed here, to reach its Location;
                ' the specific soil is picked from the combo further down.
                locSoil = (From x In _smDB.LocationSoils Where x.LocationID = m_locationID Select x).FirstOrDefault
                If locSoil IsNot Nothing Then
                    text_Location1.Text = locSoil.Location.LocationName
                    m_location = New Location
                    ' m_location is loaded before displayDetailLocation is called, which takes the
                    ' location text box and the soil combo.
                    m_location.loadDetail(EditModes.Edit, locSoil.Location.LocationID)
                    Try
                        If cottonD.LocationSoilID.HasValue Then
                            m_locationSoilID = cottonD.LocationSoilID.Value
                            ' m_locationSoilID is set before the display call, and the combo's
                            ' selection is set only after it has run.
                            displayDetailLocation(text_Location1, combo_LocationSoil1)
                            combo_LocationSoil1.SelectedValue = m_locationSoilID
                        Else
                            If GetSetting(ApplicationTitle(), Me.Name, "Cotton_LocationSoil", "") <> "" Then
                                m_locationSoilID = GetSetting(ApplicationTitle(), Me.Name, "Cotton_LocationSoil", "")
                                displayDetailLocation(text_Location1, combo_LocationSoil1)
                                ' The setting is read a third time here rather than taken from
                                ' m_locationSoilID, although both come from the same key.
                                combo_LocationSoil1.SelectedValue = GetSetting(ApplicationTitle(), Me.Name, "Cotton_LocationSoil", "")
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If


            ' This runs whether or not a location was found.
            displayPastPaddockDetails()


        Else
            ' One outer Try covers the whole fallback. A failure in an unguarded step, such as the
            ' two date settings, skips every field after it, including displayPastPaddockDetails.
            Try

                date_CottonPlantingDate.Value = GetSettingDate(ApplicationTitle(), Me.Name, "Cotton_PlantingDate", Nothing)
                date_CottonHarvestDate.Value = GetSettingDate(ApplicationTitle(), Me.Name, "Cotton_HarvestDate", Nothing)
                text_CottonTargetYieldLow.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_TargetYieldLow", "")
                text_CottonTargetYield.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_TargetYield", "")
                text_CottonTargetYieldHigh.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_TargetYieldHigh", "")

                Try
                    Dim nApplP As Decimal = 0.0
                    If GetSetting(ApplicationTitle(), Me.Name, "Cotton_NAppliedPrePlant", "") <> "" Then
                        nApplP = GetSetting(ApplicationTitle(), Me.Name, "Cotton_NAppliedPrePlant", "")
                    End If
                    text_cottonNAppliedPreplant.Text = nApplP
                    text_cottonNAppliedPostplant.Text = 100 - nApplP
                Catch ex As Exception
                    text_cottonNAppliedPreplant.Text = 100
                    text_cottonNAppliedPostplant.Text = 0
                End Try

                Try
                    ' The saved production type is read again below for the previous-crop combo,
                    ' so both combos use the same value.
                    LoadCombo(combo_ProductionType, "Ref_Cotton_ProductionType", GetSetting(ApplicationTitle(), Me.Name, "Cotton_ProductionType", ""))
                Catch ex As Exception
                End Try

                Try
                    LoadComboPlus(combo_PreviousCropFactor, "Ref_Cotton_PreviousCrop_Factor", GetSetting(ApplicationTitle(), Me.Name, "Cotton_PreviousCropFactor", ""), "Cotton_ProductionTypeID", GetSetting(ApplicationTitle(), Me.Name, "Cotton_ProductionType", ""), "Cotton_PreviousCrop_FactorID", "Description")
                Catch ex As Exception
                End Try

                Try
                    ' The three combos share one Try, so a failure while loading the soil type
                    ' leaves the soil structure and climate combos without a selection.
                    LoadCombo(combo_SoilTypeFactor, "Ref_Cotton_SoilType_Factor", GetSetting(ApplicationTitle(), Me.Name, "Cotton_SoilTypeFactor", ""))
                    LoadCombo(combo_SoilStructureFactor, "Ref_Cotton_SoilStructure_Factor", GetSetting(ApplicationTitle(), Me.Name, "Cotton_SoilStructureFactor", ""))
                    LoadCombo(combo_RegionClimate, "Ref_Climate", GetSetting(ApplicationTitle(), Me.Name, "Cotton_RegionClimate", ""))
                Catch ex As Exception
                End Try

                text_BuildUpPeriod_K.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_BuildUpPeriodK", "")
                text_BuildUpPeriod_P.Text = GetSetting(ApplicationTitle(), Me.Name, "Cotton_BuildUpPeriodP", "")

                ' Both settings are converted to Integer before the check. If either is empty or
                ' not numeric, it stays 0, and a location ID of 0 skips the location lookup.
                m_locationID = 0
                ' Unlike the stored-data branch, this branch also resets the soil ID, so a bad
                ' setting gives 0 rather than a stale ID.
                m_locationSoilID = 0
                Try
                    m_locationID = GetSetting(ApplicationTitle(), Me.Name, "Cotton_Location", "")
                Catch ex As Exception
                End Try
                Try
                    m_locationSoilID = GetSetting(ApplicationTitle(), Me.Name, "Cotton_LocationSoil", "")
                Catch ex As Exception
                End Try
                If m_locationID Then
                    ' As in the stored-data branch, the first soil row for the location is used
                    ' only to find the Location itself.
                    Dim locSoil = (From x In _smDB.LocationSoils Where x.LocationID = m_locationID Select x).FirstOrDefault
                    If locSoil IsNot Nothing Then
                        text_Location1.Text = locSoil.Location.LocationName
                        m_location = New Location
                        m_location.loadDetail(EditModes.Edit, locSoil.Location.LocationID)

                        Try
                            ' The saved soil ID is applied only after displayDetailLocation has
                            ' run, and any error from either step is ignored.
                            displayDetailLocation(text_Location1, combo_LocationSoil1)
                            combo_LocationSoil1.SelectedValue = m_locationSoilID
                        Catch ex As Exception
                        End Try
                    End If
                End If

                ' Runs after the location fields are set, the same order as in the stored-data
                ' branch.
                displayPastPaddockDetails()

            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region 'Cotton

#Region "Sugarcane"
    ''' <summary>
    ''' Copies each stored sugarcane value into its text box only when it has a value; empty fields
    ''' keep whatever the control already shows.
    ''' </summary>
    Private Sub loadSugarcaneData()
        ' This runs first, before the controls are filled, even when the item has no sugarcane
        ' data.
        loadSugarcaneCombos()

        If m_POItem.SugarcaneData IsNot Nothing Then

            Dim sugarD As SugarcaneData = m_POItem.SugarcaneData

            If sugarD.DistrictYieldPotential.HasValue Then
                text_DYP.Text = sugarD.DistrictYieldPotential.Value
            End If

            If sugarD.AdjustedYieldPotential.HasValue Then
                Text_ADYP.Text = sugarD.AdjustedYieldPotential.Value
            End If

            If sugarD.AvgBlockYield.HasValue Then
                text_ABY.Text = sugarD.AvgBlockYield.Value
            End If

            If sugarD.IrrigationVolume.HasValue Then
                text_IrrigationVolume.Text = sugarD.IrrigationVolume.Value
            End If

            If sugarD.NonTestedNitricK.HasValue Then
                text_NonTestedNitricK.Text = sugarD.NonTestedNitricK.Value
            End If

            If sugarD.NConcentration.HasValue Then
                Text_NConcentration.Text = sugarD.NConcentration.Value
            End If

            If sugarD.NEstimate.HasValue Then
                text_NEstimate.Text = sugarD.NEstimate.Value
            End If

            If sugarD.SConcentration.HasValue Then
                Text_SConcentration.Text = sugarD.SConcentration.Value
            End If

            If sugarD.SEstimate.HasValue Then
                text_SEstimate.Text = sugarD.SEstimate.Value
            End If

            If sugarD.KConcentration.HasValue Then
                Text_KConcentration.Text = sugarD.KConcentration.Value
            End If

            If sugarD.KEstimate.HasValue Then
                text_KEstimate.Text = sugarD.KEstimate.Value
            End If

            Try
                If sugarD.AssociatedPaddocks IsNot Nothing Then
                    ' Selects the paddocks whose IDs are in AssociatedPaddocks and builds a
                    ' display name with the farm in brackets, so paddock "North" on farm "Hill"
                    ' becomes "North (Hill)". ToList runs the query before any item is added, so a
                    ' failing query adds nothing.
                    Dim pdks = (From x In _smDB.Paddocks Where sugarD.AssociatedPaddocks.Contains(x.PaddockID) Select New With {.PaddockID = x.PaddockID, .PaddockName = x.PaddockName & " (" & x.Farm.FarmName & ")"}).ToList()

                    For Each itm In pdks
                        ' Each paddock is wrapped with its ID and display text and appended to the
                        ' list box. The list is not cleared first, so anything already in it
                        ' stays.
                        Dim vat As New ValueAndText(itm.PaddockID, itm.PaddockName)
                        lbxSelectedPaddocks.Items.Add(vat)
                    Next
                End If
            Catch ex As Exception
            End Try
        Else
            'No need for implementing settings just leave default settings if no data has been imported
            'Don't want to mislead the user.
        End If
    End Sub
#End Region


End Class
