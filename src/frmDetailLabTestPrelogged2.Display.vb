' Fills the prelogged lab test detail form from the record held in m_labTestPreloggedUtil,
' together with the form's m_paddockSection, m_seasonID, m_year and GPS coordinate system fields.
' displayDetail is the entry point: it loads combos, dates, GPS, grain, cotton, fertiliser,
' laboratory and report fields, then calls displaySurfaceProfile and other display helpers to fill
' the sample grids. Order matters in places: the GPS system items must be fetched before
' coordinates are converted, the laboratory combo must be loaded before the product combo that
' filters on it, and the purchase order box must be set before it decides whether the print button
' appears. displaySurfaceProfile writes the record into the first editable row of a grid and tags
' that row with a LabTestPreloggedChild.
Imports SoilMate.LabTestPreloggedDifferences
Imports SoilMate.LabTest
Imports WABroadacre
Imports C1.Win.C1FlexGrid

Imports SoilMate.Util
Imports SoilMate.LanguageUtil
Imports SoilMate.DetailForm
Imports SoilMate.NearMann
Imports SoilMate.GPSHelper
Imports SoilMate.ControlArrays
Imports SoilMate.LabTestPrelogged

Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

    Private Sub displayDetail()
        ' The form always opens on the first tab, whatever tab was selected before.
        Me.tab_Main.SelectedTabIndex = 0

        ' When the record is attached to a lab result, the season and paddock section combos are
        ' swapped for text boxes and the year and farm/paddock/season selection controls are
        ' locked, so the linked location and season are shown but cannot be picked again here.
        If Me.m_labTestPreloggedUtil.AttachedLabResult Then
            LoadCombo(combo_GrowingSeasonSeason, "Ref_Season", Me.m_seasonID)
            text_GrowingSeasonSeason = MakeTextBoxFromComboBox(combo_GrowingSeasonSeason, combo_GrowingSeasonSeason.Text)
            text_PaddockSection = MakeTextBoxFromComboBox(combo_PaddockSection, Me.m_paddockSection.PaddockSectionName)
            combo_SoilTexture.SelectedValue = Me.m_paddockSection.SoilTextureID
            text_GrowingSeasonYear.ReadOnly = True
            ' set the colum widths to be equal so the test box is the same width as ther combobox
            text_Farm.Size = text_PaddockSection.Size
            Me.button_FarmPaddockSelect.Enabled = False
            Me.button_FarmPaddockAdd.Enabled = False
            Me.button_SeasonYearSelection.Enabled = False
        End If

        Me.text_Description.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.Description
        Me.text_GrowingSeasonYear.Text = Me.m_year.ToString
        ' The season combo is loaded with m_seasonID whether or not a lab result is attached.
        LoadCombo(combo_GrowingSeasonSeason, "Ref_Season", Me.m_seasonID)

        Me.displayDetailFarmPaddock()

        ' currentID stays Nothing when there is no paddock section, so the soil texture combo
        ' loads without a selection instead of reading from a missing section.
        Dim currentID As Object = Nothing
        If Not Me.m_paddockSection Is Nothing Then
            currentID = Me.m_paddockSection.SoilTextureID
        End If
        LoadCombo(combo_SoilTexture, "Ref_SoilTexture", currentID)

        ' grain fields
        SetControlDate(date_GrainSampleDate, Me.m_labTestPreloggedUtil.LabTestPrelogged.SampleDate, Now.Date)
        ' Unlike the sample date above, the planting and harvest dates are set without a third
        ' argument.
        SetControlDate(date_GrainPlantingDate, Me.m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate)
        SetControlDate(date_GrainHarvestDate, Me.m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate)


        ' objLabTest is left as Nothing for this call; GetGPSCoordinateSystem fills the three
        ' m_GPS items, which the text boxes and the conversion below both read.
        Dim objLabTest As SoilMate.Data.LabTest = Nothing

        GPSHelper.GetGPSCoordinateSystem(objLabTest, m_GPSDatumItem, m_GPSGridItem, m_GPSFormatItem) '-- get coordinate system for this explorer
        Me.text_Datum.Text = m_GPSDatumItem.ToString
        Me.text_Grid.Text = m_GPSGridItem.ToString
        Me.text_Format.Text = m_GPSFormatItem.ToString

        'get GPS values in this system and display
        Dim sLatitude As String = Nothing
        Dim sLongitude As String = Nothing
        Dim sZone As String = Nothing
        ' Any exception from the conversion is swallowed, so the latitude, longitude and zone
        ' strings stay Nothing and the boxes show empty rather than stopping the form from
        ' loading.
        Try
            GetGPSValues(Me.m_labTestPreloggedUtil.LabTestPrelogged.LatitudeGPS, Me.m_labTestPreloggedUtil.LabTestPrelogged.LongitudeGPS, m_GPSDatumItem.Datum, m_GPSGridItem.Grid, m_GPSFormatItem.GPSFormat, sLatitude, sLongitude, sZone)
        Catch s As Exception
        End Try
        Me.text_LatitudeGPS.Text = sLatitude
        Me.text_LongitudeGPS.Text = sLongitude

        ' For Easting/Northing the latitude box shows the northing and the longitude box the
        ' easting, the zone box is enabled and filled, and grid rather than datum is enabled;
        ' every other format shows "N/A" in the zone and enables datum instead of grid.
        Select Case Me.m_GPSFormatItem.GPSFormat
            Case GPSFormats.EastingNorthing
                Me.label_LatitudeGPS.Text = "Northing"
                Me.label_LongitudeGPS.Text = "Easting"
                Me.text_EastingNorthingZone.Enabled = True
                Me.text_EastingNorthingZone.Text = sZone
                Me.text_Datum.Enabled = False
                Me.text_Grid.Enabled = True
            Case Else
                Me.label_LatitudeGPS.Text = "Latitude"
                Me.label_LongitudeGPS.Text = "Longitude"
                Me.text_EastingNorthingZone.Enabled = False
                Me.text_EastingNorthingZone.Text = "N/A"
                Me.text_Datum.Enabled = True
                Me.text_Grid.Enabled = False
        End Select


        ' Yield fields
        Me.text_GrainBulkDensity.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity
        Me.text_GrainTargetYield.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYield
        Me.text_GrainTargetProtein.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein
        Me.text_GrainTargetYieldLow.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow
        Me.text_GrainTargetProteinLow.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinLow
        Me.text_GrainTargetYieldHigh.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh
        Me.text_GrainTargetProteinHigh.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinHigh

        ' Grain Soil P fields
        drawGridCombo()

        ' Show Surface profiles
        displaySurfaceProfile(grid_SurfaceSample)

        ' now the associated profiles!!!
        displayAssociatedProfile(grid_Samples)

        ' Cotton
        SetControlDate(date_CottonSampleDate, Me.m_labTestPreloggedUtil.LabTestPrelogged.SampleDate, Now.Date)
        SetControlDate(date_CottonPlantingDate, Me.m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate)
        SetControlDate(date_CottonHarvestDate, Me.m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate)

        ' A new record starts the cotton sample depth at 0 down to the utility's DefaultDepthTo;
        ' an edited record shows its stored depths.
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.EditMode = Data.EditModes.Add Then
            Me.text_CottonSampleDepthFrom.Text = 0
            Me.text_CottonSampleDepthTo.Text = Me.m_labTestPreloggedUtil.DefaultDepthTo
        Else
            Me.text_CottonSampleDepthFrom.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom
            Me.text_CottonSampleDepthTo.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo
        End If

        ' The cotton bulk density and target yield read the same record fields as the grain boxes,
        ' so both tabs show the same stored values.
        Me.text_CottonBulkDensity.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity
        Me.text_CottonTargetYield.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYield

        ' Preplant and postplant nitrogen are percentages that add up to 100. A blank preplant
        ' value shows 100 and 0; a stored preplant of 70 shows 70 and 100 - 70 = 30. If the
        ' preplant text is not read as an integer, convInteger is given 0 as the fallback, so
        ' postplant shows 100.
        If Data.DataUtil.isBlank(Me.m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant) Then
            Me.text_cottonNAppliedPreplant.Text = "100"
            Me.text_cottonNAppliedPostplant.Text = "0"
        Else
            Me.text_cottonNAppliedPreplant.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant
            Me.text_cottonNAppliedPostplant.Text = 100 - Data.DataUtil.convInteger(Me.text_cottonNAppliedPreplant.Text, 0)
        End If

        'Cotton Lookups
        LoadCombo(Me.combo_CottonCropType, "Ref_CottonCropType", Me.m_labTestPreloggedUtil.LabTestPrelogged.CottonCropTypeID)
        LoadCombo(Me.combo_CottonCompactionFactor, "Ref_CottonCompactionFactor", Me.m_labTestPreloggedUtil.LabTestPrelogged.CottonCompactionFactorID)

        'fertilizer history
        LoadCombo(Me.combo_PUm1PastPaddockCropID, "Ref_PastPaddockCrop", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm1PastPaddockCropID)
        ' All three past paddock crop combos draw from the same Ref_PastPaddockCrop table, each
        ' selecting its own stored ID.
        LoadCombo(Me.combo_PUm2PastPaddockCropID, "Ref_PastPaddockCrop", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm2PastPaddockCropID)
        LoadCombo(Me.combo_PUm3PastPaddockCropID, "Ref_PastPaddockCrop", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm3PastPaddockCropID)

        'Manure 1
        LoadCombo(Me.combo_PUm1ManureTypeID, "Ref_ManureType", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureTypeID)
        ' Each of the four manure slots follows one pattern: type and application combos from
        ' shared reference tables, plus the rate as text.
        LoadCombo(Me.combo_PUm1ManureApplicationID, "Ref_ManureApplication", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureApplicationID)
        Me.text_PUm1ManureRate.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureRate

        'Manure 2
        LoadCombo(Me.combo_PUm2ManureTypeID, "Ref_ManureType", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureTypeID)
        LoadCombo(Me.combo_PUm2ManureApplicationID, "Ref_ManureApplication", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureApplicationID)
        Me.text_PUm2ManureRate.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureRate

        'Manure 3
        LoadCombo(Me.combo_PUm3ManureTypeID, "Ref_ManureType", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureTypeID)
        LoadCombo(Me.combo_PUm3ManureApplicationID, "Ref_ManureApplication", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureApplicationID)
        Me.text_PUm3ManureRate.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureRate

        'Manure 4
        LoadCombo(Me.combo_PUm4ManureTypeID, "Ref_ManureType", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureTypeID)
        LoadCombo(Me.combo_PUm4ManureApplicationID, "Ref_ManureApplication", Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureApplicationID)
        Me.text_PUm4ManureRate.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureRate

        'laboratory
        LoadCombo(Me.cboLaboratory, "Ref_Lab", "Active=1", Me.m_labTestPreloggedUtil.LabTestPrelogged.LabID, "LabID", "LabName")

        'test type
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.EditMode = Data.EditModes.Add Or Me.cboLaboratory.SelectedValue Is DBNull.Value Then
            ' In Add mode, or when no laboratory is selected, every test type is listed; otherwise
            ' the list is filtered by the selected laboratory's LabID, which is why cboLaboratory
            ' has to be loaded first.
            LoadCombo(Me.cboProduct, "TestType", Me.m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID, "TestTypeID", "Code")
        Else
            LoadCombo(Me.cboProduct, "TestType", Me.m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID, "LabID", CType(Me.cboLaboratory.SelectedValue, Long), "TestTypeID", "Code")
        End If

        ' A missing purchase order number or crop info becomes an empty string, which the print
        ' button check at the end of this method relies on.
        Me.txtPurchaseOrderNo.Text = IIf(IsNothing(Me.m_labTestPreloggedUtil.LabTestPrelogged.PurchaseOrderNo), "", Me.m_labTestPreloggedUtil.LabTestPrelogged.PurchaseOrderNo)
        Me.txtCropInfo.Text = IIf(IsNothing(Me.m_labTestPreloggedUtil.LabTestPrelogged.CropInfo), "", Me.m_labTestPreloggedUtil.LabTestPrelogged.CropInfo)

        'sample date
        SetControlDate(Me.date_SampleDateTime, Me.m_labTestPreloggedUtil.LabTestPrelogged.SampleDate)
        displayDetailEvaluation()
        displayDetailLocation()

        LoadSugarCombos()
        ' The report fields are only filled for an existing record; in Add mode they are left as
        ' they are.
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.EditMode = Data.EditModes.Edit Then
            'Fields for report
            Me.text_DYP.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.DistrictYieldPotential
            Me.text_ABY.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.AvgBlockYield
            Me.Text_ADYP.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.AdjustedYieldPotential
            Me.text_IrrigationVolume.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.IrrigationVolume
            Me.Text_NConcentration.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration
            Me.text_NEstimate.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate
            Me.Text_SConcentration.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration
            Me.text_SEstimate.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate
            Me.Text_KConcentration.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration
            Me.text_KEstimate.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate
            Me.text_NonTestedNitricK.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.NonTestedNitricK
        End If

        ' This method only ever makes the print button visible, when a purchase order number is
        ' present; it never hides it.
        If Me.txtPurchaseOrderNo.Text <> "" Then
            btnPrintSIFSOF.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Writes the prelogged record into the grid's first non-fixed row; with one fixed header row,
    ''' nSurfaceRow is 1.
    ''' </summary>
    Private Sub displaySurfaceProfile(ByVal grid_mySurface As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim nSurfaceRow As Integer = grid_mySurface.Rows.Fixed

        Dim rowSurface As C1.Win.C1FlexGrid.Row = grid_mySurface.Rows(nSurfaceRow)
        Dim objChild As New SoilMate.LabTest.LabTestPreloggedChild

        With objChild
            ' AttachedLabResult and MatchedLabTest both follow whether the record has a LabTestID,
            ' and MatchedLabTestID is only set when it does, so it is never read from an empty
            ' value.
            .AttachedLabResult = Me.m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue
            .LabTestPrelogged = Me.m_labTestPreloggedUtil.LabTestPrelogged
            .MatchedLabTest = Me.m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue
            If Me.m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue Then
                .MatchedLabTestID = Me.m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.Value
            End If
        End With

        ' The child object travels with the grid row as its UserData, tying that row to this
        ' prelogged record.
        rowSurface.UserData = objChild

        ' An existing record copies its stored barcode, depths, bulk density and product code into
        ' the row cells.
        If Me.m_labTestPreloggedUtil.LabTestPrelogged.EditMode = Data.EditModes.Edit Then
            rowSurface.Item("BarCode") = Me.m_labTestPreloggedUtil.LabTestPrelogged.Barcode
            rowSurface.Item("SampleDepthFrom") = Me.m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom
            rowSurface.Item("SampleDepthTo") = Me.m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo
            rowSurface.Item("BulkDensity") = Me.m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity
            rowSurface.Item("Product") = Me.getProductCode(Me.m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID)

            If Me.m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID.HasValue Then
                rowSurface.Item("Evaluation") = Me.getEvaluation(Me.m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID)
                ' The typical yield is looked up by EvaluationID; FirstOrDefault gives Nothing
                ' when no evaluation matches, and then the TypicalYield cell is left unchanged.
                Dim typicalYield As String = (From x In _smDB.Evaluations
                     Where x.EvaluationID = Me.m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID
                     Select evaluationTypicalYield = x.TypicalYield
                     ).FirstOrDefault
                If typicalYield IsNot Nothing Then
                    rowSurface.Item("TypicalYield") = typicalYield
                End If
            End If
            ' hide rows which should be added automatically.
            showBarcodeMatchRow(rowSurface)
            ' disallow editing barcode if barcode used to import from prelogged
            If objChild.AttachedLabResult Then
                ' Locking editing on the Barcode column affects every row of this grid, not only
                ' the surface row.
                Dim columnBarcode As C1.Win.C1FlexGrid.Column = grid_mySurface.Cols("Barcode")
                columnBarcode.AllowEditing = False
            End If
        Else
            ' A new record gets an empty row; because nSurfaceRow was set to Rows.Fixed, the
            ' depth-from cell starts at the utility's DefaultDepthTo.
            rowSurface.Item("BarCode") = Nothing
            If nSurfaceRow = grid_mySurface.Rows.Fixed Then
                rowSurface.Item("SampleDepthFrom") = Me.m_labTestPreloggedUtil.DefaultDepthTo
            Else
                rowSurface.Item("SampleDepthFrom") = Nothing
            End If
            rowSurface.Item("SampleDepthTo") = Nothing
            rowSurface.Item("BulkDensity") = Nothing
            rowSurface.Item("Status") = ""
            ' Product is cleared only when the grid's Name matches one of the two associated
            ' profile grids; for any other grid the Product cell is left as it is.
            If grid_mySurface.Name = Me.grid_GrainAssociatedProfile.Name Or grid_mySurface.Name = Me.grid_CottonAssociatedProfile.Name Then
                rowSurface.Item("Product") = ""
            End If
            rowSurface.Item("Evaluation") = ""
            rowSurface.Item("TypicalYield") = ""

        End If
    End Sub

End Class
