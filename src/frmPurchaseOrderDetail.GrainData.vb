' Fills the grain section of the purchase-order detail form. Each value comes from the item's
' stored grain data (m_POItem.GrainData) when that value is present, and otherwise from a value
' remembered with GetSetting under the application title and this form's name. The optional crop
' type decides which target boxes can be edited: canola and WA canola enable the oil boxes, and
' any other crop, or none, enables the protein boxes. When the item has no grain data,
' loadGrainData sets the protein layout and hands off to loadLastGrainData, which reads every
' field from settings alone. Both paths end by settling the location and soil and then calling
' displayDetailLocation and displayPastPaddockDetails.
Imports SoilMate.Linq

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pGrainCrop is compared against GRAIN_CROP_TYPE values, and leaving it out selects the
    ''' protein layout. In this method each settings read has its own Try, so one bad setting leaves
    ''' only its own box unchanged and the rest still load.
    ''' </summary>
    Private Sub loadGrainData(Optional ByVal pGrainCrop As Integer? = Nothing)
        ' This runs before any value is filled in, because the growth-stage match further down can
        ' only select items already present in combo_growthStage.
        loadGrowthStages()
        If m_POItem.GrainData IsNot Nothing Then
            With m_POItem.GrainData

                ' A stored date wins. Otherwise the remembered date is used, and if reading it
                ' throws, the current date and time (Now) are shown instead. The harvest date
                ' below follows the same pattern.
                If .PlantingDate.HasValue Then
                    date_GrainPlantingDate.Value = .PlantingDate.Value
                Else
                    Try
                        date_GrainPlantingDate.Value = GetSettingDate(ApplicationTitle, Me.Name, "Grain_PlantingDate", Nothing)
                    Catch ex As Exception
                        date_GrainPlantingDate.Value = Now
                    End Try
                End If

                If .HarvestDate.HasValue Then
                    date_GrainHarvestDate.Value = .HarvestDate.Value
                Else
                    Try
                        date_GrainHarvestDate.Value = GetSettingDate(ApplicationTitle, Me.Name, "Grain_HarvestDate", Nothing)
                    Catch ex As Exception
                        date_GrainHarvestDate.Value = Now
                    End Try
                End If

                Dim bCheck As Boolean?
                ' With pGrainCrop Nothing, these lifted comparisons give Nothing rather than
                ' False. The HasValue test two steps down turns that case into an explicit False,
                ' so the protein branch is taken.
                Dim bIsCanola As Boolean? = (pGrainCrop = GRAIN_CROP_TYPE.Canola)
                Dim bIsWACanola As Boolean? = (pGrainCrop = GRAIN_CROP_TYPE.WACanola)
                bCheck = bIsCanola OrElse bIsWACanola
                bCheck = If(pGrainCrop.HasValue, bCheck, False)
                ' For canola or WA canola, the protein label is greyed and its boxes are disabled,
                ' and the three oil boxes are enabled.
                If bCheck Then
                    label_GrainTargetProtein.ForeColor = Drawing.Color.Gray
                    lblTargetOil.ForeColor = Drawing.Color.Black

                    text_GrainTargetProteinLow.Enabled = False
                    text_GrainTargetProtein.Enabled = False
                    text_GrainTargetProteinHigh.Enabled = False

                    text_GrainTargetOilLow.Enabled = True
                    text_GrainTargetOil.Enabled = True
                    text_GrainTargetOilHigh.Enabled = True
                    ' With no stored low oil target, all three oil boxes are set to 43. No
                    ' remembered setting is read for oil.
                    If .TargetOilLow.HasValue Then
                        text_GrainTargetOilLow.Text = .TargetOilLow.Value
                        text_GrainTargetOil.Text = .TargetOil.Value
                        text_GrainTargetOilHigh.Text = .TargetOilHigh.Value
                    Else
                        text_GrainTargetOilLow.Text = 43
                        text_GrainTargetOil.Text = 43
                        text_GrainTargetOilHigh.Text = 43
                    End If

                Else
                    ' Any other crop, or no crop given: protein stays editable, and oil is greyed
                    ' and disabled.
                    label_GrainTargetProtein.ForeColor = Drawing.Color.Black
                    lblTargetOil.ForeColor = Drawing.Color.Gray

                    text_GrainTargetProteinLow.Enabled = True
                    text_GrainTargetProtein.Enabled = True
                    text_GrainTargetProteinHigh.Enabled = True

                    text_GrainTargetOilLow.Enabled = False
                    text_GrainTargetOil.Enabled = False
                    text_GrainTargetOilHigh.Enabled = False
                    ' Each protein box falls back to its own setting. A failed read leaves that
                    ' box unchanged. The expected box goes first: its TextChanged copies it into low and high.
                    If .TargetProtein.HasValue Then
                        text_GrainTargetProtein.Text = .TargetProtein.Value
                    Else
                        Try
                            text_GrainTargetProtein.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProtein", "")
                        Catch ex As Exception

                        End Try
                    End If

                    If .TargetProteinLow.HasValue Then
                        text_GrainTargetProteinLow.Text = .TargetProteinLow.Value
                    Else
                        Try
                            text_GrainTargetProteinLow.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinLow", "")
                        Catch ex As Exception

                        End Try
                    End If


                    If .TargetProteinHigh.HasValue Then
                        text_GrainTargetProteinHigh.Text = .TargetProteinHigh.Value
                    Else
                        Try
                            text_GrainTargetProteinHigh.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinHigh", "")
                        Catch ex As Exception

                        End Try
                    End If

                End If


                ' Yield targets are filled whatever the crop type. Each box on its own takes its
                ' stored value or its own remembered setting, and a failed read leaves that box as
                ' it was.
                If .TargetYieldLow.HasValue Then
                    text_GrainTargetYieldLow.Text = .TargetYieldLow.Value
                Else
                    Try
                        text_GrainTargetYieldLow.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldLow", "")
                    Catch ex As Exception

                    End Try
                End If

                If .TargetYield.HasValue Then
                    text_GrainTargetYield.Text = .TargetYield.Value
                Else
                    Try
                        text_GrainTargetYield.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYield", "")
                    Catch ex As Exception

                    End Try
                End If

                If .TargetYieldHigh.HasValue Then
                    text_GrainTargetYieldHigh.Text = .TargetYieldHigh.Value
                Else
                    Try
                        text_GrainTargetYieldHigh.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldHigh", "")
                    Catch ex As Exception

                    End Try
                End If


                ' Only a stored InCropN drives this block. True fills uptake efficiency and
                ' harvest index, from the data or from settings. False puts the stored
                ' UptakeEfficiency into the override box instead. With no stored InCropN, all
                ' three boxes are left untouched.
                If .InCropN.HasValue Then
                    If .InCropN Then
                        'remembered settings when user decides not to override N transfer efficiency

                        If .UptakeEfficiency.HasValue Then
                            text_UptakeEfficiency.Text = .UptakeEfficiency.Value
                        Else
                            Try
                                text_UptakeEfficiency.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_UptakeEfficiency", "")
                            Catch ex As Exception

                            End Try
                        End If

                        If .HarvestIndexAvg.HasValue Then
                            text_HarvestIndex.Text = .HarvestIndexAvg.Value
                        Else
                            Try
                                text_HarvestIndex.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_HarvestIndex", "")
                            Catch ex As Exception

                            End Try
                        End If
                    Else
                        ' There is no settings fallback here, so a missing UptakeEfficiency leaves
                        ' text_OverrideNTransferEfficiency unchanged.
                        If .UptakeEfficiency.HasValue Then
                            text_OverrideNTransferEfficiency.Text = .UptakeEfficiency.Value
                        End If
                    End If

                End If
                ' The checkbox follows the stored flag when one exists. Otherwise the remembered
                ' string is compared with "TRUE", ignoring case, so "True" or "true" checks it
                ' while "", "1" or "yes" clears it. The boxes above are already filled by the time
                ' it is set.
                If .InCropN.HasValue Then
                    Dim chk As Boolean = False
                    chk = m_POItem.GrainData.InCropN.Value
                    Try
                        chk_InCropN.Checked = chk

                    Catch ex As Exception
                        chk_InCropN.Checked = chk
                    End Try
                Else
                    Try
                        If GetSetting(ApplicationTitle, Me.Name, "Grain_ChkInCropN", "").ToUpper = "TRUE" Then
                            chk_InCropN.Checked = True
                        Else
                            chk_InCropN.Checked = False
                        End If

                    Catch ex As Exception
                    End Try
                End If

                'remembered setting for yield variance checkbox
                Try
                    ' The yield variance text and its checkbox come only from settings, never from
                    ' the stored grain data, so even a saved item shows the last remembered
                    ' values.
                    text_YieldVariance.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_YieldVariance", "")
                Catch ex As Exception

                End Try

                Try
                    If GetSetting(ApplicationTitle, Me.Name, "Grain_ChkYieldVariance", "").ToUpper = "TRUE" Then
                        chkVariance.Checked = True
                    Else
                        chkVariance.Checked = False
                    End If
                Catch ex As Exception

                End Try


                ' iStage starts at 0. It stays 0 when no ZaddockDays is stored and the setting is
                ' empty or not an integer, because CInt then throws and the exception is
                ' swallowed.
                Dim iStage As Integer = 0
                If .ZaddockDays.HasValue Then
                    If .ZaddockDays.HasValue Then
                        iStage = .ZaddockDays.Value
                    End If
                Else
                    Try
                        If GetSetting(ApplicationTitle, Me.Name, "Grain_GrowthStage", "") <> "" Then
                            iStage = CInt(GetSetting(ApplicationTitle, Me.Name, "Grain_GrowthStage", ""))
                        End If
                    Catch ex As Exception

                    End Try
                End If

                ' Items are compared late-bound on their value member, and the first equal one is
                ' selected. For example, iStage 31 selects the item whose value is 31. If nothing
                ' matches, the combo keeps its current selection.
                For Each item In combo_growthStage.Items
                    If item.value = iStage Then
                        combo_growthStage.SelectedItem = item
                        Exit For
                    End If
                Next

                ' DefaultLocationID is read from the "System" section, not this form's section. An
                ' empty or non-numeric setting fails the conversion and keeps the previous
                ' m_locationID.
                If .LocationID.HasValue Then
                    m_locationID = .LocationID.Value
                Else
                    Try
                        m_locationID = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")
                    Catch ex As Exception

                    End Try
                End If

                ' This takes the first LocationSoils row for the location. If none exists,
                ' text_Location and m_location keep their earlier values. If one exists, a new
                ' Data.Location is loaded in edit mode for that location's ID, replacing any
                ' earlier m_location.
                Dim par_ls = (From x In _smDB.LocationSoils Where x.LocationID = m_locationID Select x).FirstOrDefault
                If par_ls IsNot Nothing Then
                    text_Location.Text = par_ls.Location.LocationName

                    m_location = New Data.Location
                    With m_location
                        .loadDetail(Data.EditModes.Edit, CLng(par_ls.Location.LocationID))
                    End With
                End If

                ' A stored soil ID sets both the field and the combo's selection. A remembered ID
                ' sets only m_locationSoilID, and a blank or non-integer setting leaves it
                ' unchanged.
                If .LocationSoilID.HasValue Then
                    m_locationSoilID = .LocationSoilID.Value
                    combo_LocationSoil.SelectedValue = .LocationSoilID.Value
                Else
                    Try
                        If GetSetting(ApplicationTitle, Me.Name, "Grain_LocationSoil", "") <> "" Then
                            m_locationSoilID = CInt(GetSetting(ApplicationTitle, Me.Name, "Grain_LocationSoil", ""))
                        End If

                    Catch ex As Exception

                    End Try
                End If


                ' These calls run on every grain-data path, after the location and soil fields are
                ' settled, so both see the values chosen above.
                displayDetailLocation(Me.text_Location, Me.combo_LocationSoil)
                displayPastPaddockDetails()

            End With
        Else
            ' With no grain data, the protein layout is forced whatever pGrainCrop holds, and then
            ' every field comes from settings.
            label_GrainTargetProtein.ForeColor = Drawing.Color.Black
            lblTargetOil.ForeColor = Drawing.Color.Gray

            text_GrainTargetProteinLow.Enabled = True
            text_GrainTargetProtein.Enabled = True
            text_GrainTargetProteinHigh.Enabled = True

            text_GrainTargetOilLow.Enabled = False
            text_GrainTargetOil.Enabled = False
            text_GrainTargetOilHigh.Enabled = False

            loadLastGrainData()

        End If
    End Sub

    ''' <summary>
    ''' All grain fields are read from remembered settings inside a single Try. The first read or
    ''' conversion that throws silently skips every step after it, and the skipped fields keep their
    ''' previous contents. For example, a date read that throws does not fall back to Now as it does
    ''' in loadGrainData; it abandons the rest of the load.
    ''' </summary>
    Private Sub loadLastGrainData()
        Try
            date_GrainPlantingDate.Value = GetSettingDate(ApplicationTitle, Me.Name, "Grain_PlantingDate", Nothing)
            date_GrainHarvestDate.Value = GetSettingDate(ApplicationTitle, Me.Name, "Grain_HarvestDate", Nothing)


            ' Unlike loadGrainData, the protein, yield, harvest index and uptake efficiency boxes
            ' are all filled unconditionally. This happens whether or not the in-crop N box ends
            ' up checked, and the oil boxes are never touched.
            text_GrainTargetProtein.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProtein", "")
            text_GrainTargetProteinLow.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinLow", "")
            text_GrainTargetProteinHigh.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetProteinHigh", "")


            text_GrainTargetYieldLow.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldLow", "")
            text_GrainTargetYield.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYield", "")
            text_GrainTargetYieldHigh.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_TargetYieldHigh", "")

            text_HarvestIndex.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_HarvestIndex", "")
            text_UptakeEfficiency.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_UptakeEfficiency", "")

            ' This uses the same case-insensitive "TRUE" test as loadGrainData, so any other
            ' string, including "", clears the box.
            If GetSetting(ApplicationTitle, Me.Name, "Grain_ChkInCropN", "").ToUpper = "TRUE" Then
                Try
                    chk_InCropN.Checked = True
                Catch ex As Exception
                    chk_InCropN.Checked = True
                End Try
            Else
                chk_InCropN.Checked = False
            End If

            text_YieldVariance.Text = GetSetting(ApplicationTitle, Me.Name, "Grain_YieldVariance", "")
            If GetSetting(ApplicationTitle, Me.Name, "Grain_ChkYieldVariance", "").ToUpper = "TRUE" Then
                chkVariance.Checked = True
            Else
                chkVariance.Checked = False
            End If

            ' iStage stays 0 when the setting is empty. A non-numeric value, however, throws out
            ' of the whole method here instead of being skipped.
            Dim iStage As Integer
            If GetSetting(ApplicationTitle, Me.Name, "Grain_GrowthStage", "") <> "" Then
                iStage = CInt(GetSetting(ApplicationTitle, Me.Name, "Grain_GrowthStage", ""))
            End If
            For Each item In combo_growthStage.Items
                If item.value = iStage Then
                    combo_growthStage.SelectedItem = item
                    Exit For
                End If
            Next

            ' As in loadGrainData, an empty or non-numeric DefaultLocationID keeps the previous
            ' m_locationID, and the display calls below still run.
            Try
                m_locationID = GetSetting(ApplicationTitle, "System", "DefaultLocationID", "")
            Catch ex As Exception
            End Try

            ' If no LocationSoils row matches, the location text and m_location from before are
            ' left as they were.
            Dim par_ls = (From x In _smDB.LocationSoils Where x.LocationID = m_locationID Select x).FirstOrDefault
            If par_ls IsNot Nothing Then
                text_Location.Text = par_ls.Location.LocationName

                m_location = New Data.Location
                With m_location
                    .loadDetail(Data.EditModes.Edit, CLng(par_ls.Location.LocationID))
                End With
            End If

            ' A non-integer Grain_LocationSoil is not caught here. It ends the method before
            ' displayDetailLocation and displayPastPaddockDetails run, so the location display is
            ' not refreshed.
            If GetSetting(ApplicationTitle, Me.Name, "Grain_LocationSoil", "") <> "" Then
                m_locationSoilID = CInt(GetSetting(ApplicationTitle, Me.Name, "Grain_LocationSoil", ""))
            End If

            displayDetailLocation(Me.text_Location, Me.combo_LocationSoil)
            displayPastPaddockDetails()

        Catch ex As Exception

        End Try
    End Sub

End Class
