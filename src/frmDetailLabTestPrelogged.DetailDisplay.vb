' The display half of the prelogged lab test form fills its tabs and keeps linked controls in
' step. Validating handlers pass each text box to its own validate routine. Combo events reload
' the product list, the sugar paddocks and the soil texture, and the purchase order box can lock
' the laboratory. displayDetail copies m_labTestPreloggedUtil.LabTestPrelogged, m_paddockSection,
' m_year and m_seasonID into the main, grain, cotton and sugar controls. It uses
' displayAssociatedProfile to list m_labTestPreloggedChild in the grain and cotton profile grids,
' so those fields must be loaded before it runs.
Imports C1.Win.C1FlexGrid

Imports SoilMate.LabTest
Imports SoilMate.Data
Imports SoilMate.GPSHelper
Imports SoilMate.Data.DataUtil

Partial Public Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The CancelEventArgs is not passed to the validate routines, so these handlers never cancel
    ''' the focus change themselves; each only runs the matching check.
    ''' </summary>
    Private Sub text_GrainTargetProtein_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_GrainTargetProtein.Validating
        validateGrainTargetProtein()
    End Sub

    Private Sub text_CottonSampleDepthFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonSampleDepthFrom.Validating
        validateCottonSampleDepthFrom()
    End Sub

    Private Sub text_CottonSampleDepthTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonSampleDepthTo.Validating
        validateCottonSampleDepthTo()
    End Sub

    Private Sub text_CottonBulkDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonBulkDensity.Validating
        validateCottonBulkDensity()
    End Sub

    Private Sub text_CottonTargetYield_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_CottonTargetYield.Validating
        validateCottonTargetYield()
    End Sub

    Private Sub text_CottonNAppliedPreplant_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_cottonNAppliedPreplant.Validating
        validateCottonNAppliedPreplant()
    End Sub

    Private Sub text_PUm1ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm1ManureRate.Validating
        validatePUm1ManureRate()
    End Sub

    Private Sub text_PUm2ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm2ManureRate.Validating
        validatePUm2ManureRate()
    End Sub

    Private Sub text_PUm3ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm3ManureRate.Validating
        validatePUm3ManureRate()
    End Sub

    Private Sub text_PUm4ManureRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles text_PUm4ManureRate.Validating
        validatePUm4ManureRate()
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when code sets the selection or data source, so the sugar
    ''' paddocks reload on programmatic changes as well as user picks.
    ''' </summary>
    Private Sub combo_PaddockSection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_PaddockSection.SelectedIndexChanged
        LoadSugarPaddocks()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user's pick, so the soil texture is reset from the
    ''' chosen section's stored texture then, not when displayDetail loads the combo.
    ''' </summary>
    Private Sub combo_PaddockSection_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_PaddockSection.SelectionChangeCommitted

        Dim _paddockSection As New PaddockSection
        _paddockSection.loadDetail(EditModes.Edit, CLng(combo_PaddockSection.SelectedValue))
        combo_SoilTexture.SelectedValue = _paddockSection.SoilTextureID

    End Sub

    ''' <summary>
    ''' sender is typed Object, so SelectedValue is resolved late-bound at run time. The guard skips
    ''' values that are Nothing or whose text is not numeric. The product list then reloads from
    ''' TestType restricted by LabID to the chosen lab, passing the record's TestTypeID as the value
    ''' to select.
    ''' </summary>
    Private Sub cboLaboratory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLaboratory.SelectedIndexChanged
        If sender.selectedvalue IsNot Nothing AndAlso IsNumeric(sender.selectedvalue.ToString) Then
            Dim labID As Long = sender.selectedValue
            LoadCombo(cboProduct, "TestType", m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID, "LabID", labID, "TestTypeID", "Code")
        End If
    End Sub

    Private Sub txtPurchaseOrderNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseOrderNo.LostFocus
    End Sub

    ''' <summary>
    ''' Every keystroke in the purchase order box runs CheckPO, so each change queries the database.
    ''' </summary>
    Private Sub txtPurchaseOrderNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseOrderNo.TextChanged
        CheckPO()
    End Sub
    ''' <summary>
    ''' The main sample date is mirrored into the grain and cotton date controls so all three tabs
    ''' show one date. This also runs when displayDetail sets date_SampleDateTime, if that raises
    ''' TextChanged.
    ''' </summary>
    Private Sub date_SampleDateTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles date_SampleDateTime.TextChanged
        date_GrainSampleDate.ValueObject = date_SampleDateTime.ValueObject
        date_CottonSampleDate.ValueObject = date_SampleDateTime.ValueObject
    End Sub

    ''' <summary>
    ''' A blank PO leaves the lab free. Otherwise the first prelogged test with the same PO and a
    ''' lab set decides the lab, and the combo is locked so tests on one order share it. For
    ''' example, PO "A1" already stored with LabID 3 selects lab 3 and disables the combo. The
    ''' record being edited can match itself. Any database error is swallowed, leaving the combo as
    ''' it was.
    ''' </summary>
    Private Sub CheckPO()
        If isBlank(txtPurchaseOrderNo.Text) Then
            cboLaboratory.Enabled = True
        Else
            Try
                Using db As New Linq.SoilMate_LinqDataContext(g_connectionString)
                Dim lp As Linq.LabTestPrelogged = (From LabTestPrelogged In db.LabTestPreloggeds
                                                   Where _
                                                       LabTestPrelogged.PurchaseOrderNo = txtPurchaseOrderNo.Text _
                                                       And LabTestPrelogged.LabID.HasValue).FirstOrDefault
                ' No other test carries this PO with a lab, so the user may choose one.
                If lp Is Nothing Then
                    cboLaboratory.Enabled = True
                Else
                    cboLaboratory.SelectedValue = lp.LabID.Value
                    cboLaboratory.Enabled = False
                End If
                End Using
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Fills every tab from the current record, in an order the later steps rely on. First the
    ''' attached-result lock, then the shared identity fields, GPS, the grain and cotton tabs, the
    ''' manure sets, lab and product, the purchase order and sample date, and last the evaluation,
    ''' location and sugar sections.
    ''' </summary>
    Private Sub displayDetail()

        tab_Main.SelectedTabIndex = 0

        ' With a lab result attached, the sample's identity is frozen. The barcode and year become
        ' read-only, the season and section become text boxes built from their combos, and the
        ' farm, paddock and season buttons are disabled. The season combo is loaded first so its
        ' Text is ready for the text box.
        If m_labTestPreloggedUtil.AttachedLabResult Then
            text_Barcode.ReadOnly = True
            LoadCombo(combo_GrowingSeasonSeason, "Ref_Season", m_seasonID)
            text_GrowingSeasonSeason = MakeTextBoxFromComboBox(combo_GrowingSeasonSeason, combo_GrowingSeasonSeason.Text)
            text_PaddockSection = MakeTextBoxFromComboBox(combo_PaddockSection, m_paddockSection.PaddockSectionName)
            combo_SoilTexture.SelectedValue = m_paddockSection.SoilTextureID
            text_GrowingSeasonYear.ReadOnly = True
            ' Matches the farm box to the new section text box so the row lines up.
            text_Farm.Size = text_PaddockSection.Size
            button_FarmPaddockSelect.Enabled = False
            button_FarmPaddockAdd.Enabled = False
            button_SeasonYearSelection.Enabled = False
        End If
        text_Description.Text = m_labTestPreloggedUtil.LabTestPrelogged.Description
        text_Barcode.Text = m_labTestPreloggedUtil.LabTestPrelogged.Barcode
        showBarcodeMatch()

        text_GrowingSeasonYear.Text = m_year.ToString

        LoadCombo(combo_GrowingSeasonSeason, "Ref_Season", m_seasonID)

        displayDetailFarmPaddock()

        ' Left untyped, so this is Object and passes Nothing to LoadCombo when there is no paddock
        ' section. When a section exists, this reload selects the same texture set at the top.
        Dim soilTextureID = Nothing
        If m_paddockSection IsNot Nothing Then
            soilTextureID = m_paddockSection.SoilTextureID
        End If
        LoadCombo(combo_SoilTexture, "Ref_SoilTexture", soilTextureID)

        ' New records start at depth 0 down to the default depth. The same stored depths fill the
        ' main, grain and cotton tabs. Stored values that may be empty go in through ToString, which
        ' gives "" for an empty Nullable (converting one to String throws).
        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add Then
            text_SampleDepthFrom.Text = 0
            text_SampleDepthTo.Text = m_labTestPreloggedUtil.DefaultDepthTo
        Else
            text_SampleDepthFrom.Text = m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom.ToString
            text_SampleDepthTo.Text = m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo.ToString
        End If

        ' The datum, grid and format items read just below come from this call, so it must come
        ' before them.
        Dim gps As Explorer = Nothing

        GPSHelper.GetGPSCoordinateSystem(gps, m_GPSDatumItem, m_GPSGridItem, m_GPSFormatItem)
        text_Datum.Text = m_GPSDatumItem.ToString
        text_Grid.Text = m_GPSGridItem.ToString
        text_Format.Text = m_GPSFormatItem.ToString

        'Values recorded in Data are as GPS.  Compare to required screen values and convert as necessary.
        Dim Lat As String = Nothing
        Dim Lon As String = Nothing
        Dim Z As String = Nothing

        ' Latitude and longitude are stored as GPS values and converted into the display datum,
        ' grid and format. Z receives the zone, which is shown only for easting/northing.
        GPSHelper.getGPSValues(m_labTestPreloggedUtil.LabTestPrelogged.LatitudeGPS, m_labTestPreloggedUtil.LabTestPrelogged.LongitudeGPS, m_GPSDatumItem.Datum, m_GPSGridItem.Grid, m_GPSFormatItem.GPSFormat, Lat, Lon, Z)
        text_LatitudeGPS.Text = Lat
        text_LongitudeGPS.Text = Lon

        ' In easting/northing format the latitude box shows northing and the longitude box shows
        ' easting, and the zone and grid are editable. Any other format disables the zone and
        ' grid, shows "N/A" in the zone box, and enables the datum.
        Select Case m_GPSFormatItem.GPSFormat
            Case GPSFormats.EastingNorthing
                label_LatitudeGPS.Text = "Northing"
                label_LongitudeGPS.Text = "Easting"
                text_EastingNorthingZone.Enabled = True
                text_EastingNorthingZone.Text = Z
                text_Datum.Enabled = False
                text_Grid.Enabled = True
            Case Else
                label_LatitudeGPS.Text = "Latitude"
                label_LongitudeGPS.Text = "Longitude"
                text_EastingNorthingZone.Enabled = False
                text_EastingNorthingZone.Text = "N/A"
                text_Datum.Enabled = True
                text_Grid.Enabled = False
        End Select

        ' The third argument is the fallback when the stored date is empty. Sample dates default
        ' to today, while planting and harvest dates stay empty.
        SetControlDate(date_GrainSampleDate, m_labTestPreloggedUtil.LabTestPrelogged.SampleDate, Now.Date)
        SetControlDate(date_GrainPlantingDate, m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate, Nothing)
        SetControlDate(date_GrainHarvestDate, m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate, Nothing)

        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add Then
            text_GrainSampleDepthFrom.Text = 0
            text_GrainSampleDepthTo.Text = m_labTestPreloggedUtil.DefaultDepthTo
        Else
            text_GrainSampleDepthFrom.Text = m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom.ToString
            text_GrainSampleDepthTo.Text = m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo.ToString
        End If


        ' The grain and cotton tabs read the same BulkDensity and TargetYield fields, so both tabs
        ' show one stored value.
        text_GrainBulkDensity.Text = m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity.ToString
        text_GrainTargetYield.Text = m_labTestPreloggedUtil.LabTestPrelogged.TargetYield.ToString
        text_GrainTargetProtein.Text = m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein.ToString
        ' Needs m_labTestPreloggedChild already loaded. The same children appear in both the grain
        ' and cotton grids.
        displayAssociatedProfile(grid_GrainAssociatedProfile)
        SetControlDate(date_CottonSampleDate, m_labTestPreloggedUtil.LabTestPrelogged.SampleDate, Now.Date)
        SetControlDate(date_CottonPlantingDate, m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate, Nothing)
        SetControlDate(date_CottonHarvestDate, m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate, Nothing)

        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add Then
            text_CottonSampleDepthFrom.Text = 0
            text_CottonSampleDepthTo.Text = m_labTestPreloggedUtil.DefaultDepthTo
        Else
            text_CottonSampleDepthFrom.Text = m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom.ToString
            text_CottonSampleDepthTo.Text = m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo.ToString
        End If
        text_CottonBulkDensity.Text = m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity.ToString
        text_CottonTargetYield.Text = m_labTestPreloggedUtil.LabTestPrelogged.TargetYield.ToString
        displayAssociatedProfile(grid_CottonAssociatedProfile)
        ' The preplant and postplant percentages always add to 100. A blank stored value gives
        ' 100/0. Stored 60 gives 100 − 60 = 40 postplant. A non-numeric value converts to 0,
        ' giving 100 postplant.
        If isBlank(m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant) Then
            text_cottonNAppliedPreplant.Text = "100"
            text_cottonNAppliedPostplant.Text = "0"
        Else
            text_cottonNAppliedPreplant.Text = m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant
            text_cottonNAppliedPostplant.Text = 100 - convInteger(text_cottonNAppliedPreplant.Text, 0)
        End If
        LoadCombo(combo_CottonCropType, "Ref_CottonCropType", m_labTestPreloggedUtil.LabTestPrelogged.CottonCropTypeID)
        LoadCombo(combo_CottonCompactionFactor, "Ref_CottonCompactionFactor", m_labTestPreloggedUtil.LabTestPrelogged.CottonCompactionFactorID)
        ' There are three past paddock crop sets but four manure sets, each with a type, an
        ' application and a rate.
        LoadCombo(combo_PUm1PastPaddockCropID, "Ref_PastPaddockCrop", m_labTestPreloggedUtil.LabTestPrelogged.PUm1PastPaddockCropID)
        LoadCombo(combo_PUm2PastPaddockCropID, "Ref_PastPaddockCrop", m_labTestPreloggedUtil.LabTestPrelogged.PUm2PastPaddockCropID)
        LoadCombo(combo_PUm3PastPaddockCropID, "Ref_PastPaddockCrop", m_labTestPreloggedUtil.LabTestPrelogged.PUm3PastPaddockCropID)

        LoadCombo(combo_PUm1ManureTypeID, "Ref_ManureType", m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureTypeID)
        LoadCombo(combo_PUm1ManureApplicationID, "Ref_ManureApplication", m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureApplicationID)
        text_PUm1ManureRate.Text = m_labTestPreloggedUtil.LabTestPrelogged.PUm1ManureRate.ToString

        LoadCombo(combo_PUm2ManureTypeID, "Ref_ManureType", m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureTypeID)
        LoadCombo(combo_PUm2ManureApplicationID, "Ref_ManureApplication", m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureApplicationID)
        text_PUm2ManureRate.Text = m_labTestPreloggedUtil.LabTestPrelogged.PUm2ManureRate.ToString

        LoadCombo(combo_PUm3ManureTypeID, "Ref_ManureType", m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureTypeID)
        LoadCombo(combo_PUm3ManureApplicationID, "Ref_ManureApplication", m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureApplicationID)
        text_PUm3ManureRate.Text = m_labTestPreloggedUtil.LabTestPrelogged.PUm3ManureRate.ToString

        LoadCombo(combo_PUm4ManureTypeID, "Ref_ManureType", m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureTypeID)
        LoadCombo(combo_PUm4ManureApplicationID, "Ref_ManureApplication", m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureApplicationID)
        text_PUm4ManureRate.Text = m_labTestPreloggedUtil.LabTestPrelogged.PUm4ManureRate.ToString

        ' The lab is loaded before the product so the product list can be filtered by the selected
        ' lab. New records, or records whose lab is DBNull, get the unfiltered TestType list.
        ' Setting the lab can also raise cboLaboratory_SelectedIndexChanged, which reloads
        ' cboProduct with the lab filter.
        LoadCombo(cboLaboratory, "Ref_Lab", m_labTestPreloggedUtil.LabTestPrelogged.LabID, "LabID", "LabName")
        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add _
                Or cboLaboratory.SelectedValue Is DBNull.Value Then
            LoadCombo(cboProduct, "TestType", m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID, "TestTypeID", "Code")
        Else
            LoadCombo(cboProduct, "TestType", m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID, "LabID", cboLaboratory.SelectedValue, "TestTypeID", "Code")
        End If
        ' A null PO shows as empty. Setting the text runs CheckPO, which may override and lock the
        ' lab chosen just above.
        txtPurchaseOrderNo.Text = If(m_labTestPreloggedUtil.LabTestPrelogged.PurchaseOrderNo, "")
        ' Set last among the dates. If TextChanged fires, its handler copies this value, which may
        ' be empty, over the grain and cotton dates set earlier.
        SetControlDate(date_SampleDateTime, m_labTestPreloggedUtil.LabTestPrelogged.SampleDate, Nothing)

        displayDetailEvaluation()
        displayDetailLocation()
        LoadSugarCombos()

        ' The sugar yield, irrigation and nutrient fields are filled only for existing records. In
        ' Add mode these controls are left as they were.
        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Edit Then

            text_DYP.Text = m_labTestPreloggedUtil.LabTestPrelogged.DistrictYieldPotential.ToString
            text_ABY.Text = m_labTestPreloggedUtil.LabTestPrelogged.AvgBlockYield.ToString
            Text_ADYP.Text = m_labTestPreloggedUtil.LabTestPrelogged.AdjustedYieldPotential.ToString
            text_IrrigationVolume.Text = m_labTestPreloggedUtil.LabTestPrelogged.IrrigationVolume.ToString
            Text_NConcentration.Text = m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration.ToString
            text_NEstimate.Text = m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate.ToString
            Text_SConcentration.Text = m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration.ToString
            text_SEstimate.Text = m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate.ToString
            Text_KConcentration.Text = m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration.ToString
            text_KEstimate.Text = m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate.ToString
            text_NonTestedNitricK.Text = m_labTestPreloggedUtil.LabTestPrelogged.NonTestedNitricK.ToString
        End If

    End Sub

    ''' <summary>
    ''' Sizes the grid to its fixed rows plus one row per child, so zero children leave only the
    ''' header rows. Each row keeps its child in UserData so edits can be traced back to it. Saved
    ''' children show their stored values and barcode match status. New children get blank cells,
    ''' except that the first data row starts at DefaultDepthTo. For example, a default of 10 makes
    ''' that row run from 10, below the main sample's 0–10 depth. The grid's editing state is set
    ''' last.
    ''' </summary>
    Private Sub displayAssociatedProfile(ByVal grid_AssociatedProfile As C1FlexGrid)
        Dim index As Integer = grid_AssociatedProfile.Rows.Fixed
        grid_AssociatedProfile.Rows.Count = grid_AssociatedProfile.Rows.Fixed + m_labTestPreloggedChild.Length
        For Each labTestPreloggedChild As LabTestPreloggedChild In m_labTestPreloggedChild
            Dim _row As Row = grid_AssociatedProfile.Rows(index)
            _row.UserData = labTestPreloggedChild
            If labTestPreloggedChild.LabTestPrelogged.EditMode = EditModes.Edit Then
                _row.Item("BarCode") = labTestPreloggedChild.LabTestPrelogged.Barcode
                _row.Item("SampleDepthFrom") = labTestPreloggedChild.LabTestPrelogged.SampleDepthFrom
                _row.Item("SampleDepthTo") = labTestPreloggedChild.LabTestPrelogged.SampleDepthTo
                _row.Item("BulkDensity") = labTestPreloggedChild.LabTestPrelogged.BulkDensity
                ' Grids are matched by Name, and only the grain and cotton grids get the Product
                ' column filled. Any other grid passed in is assumed to lack that column.
                If grid_AssociatedProfile.Name = grid_GrainAssociatedProfile.Name Or grid_AssociatedProfile.Name = grid_CottonAssociatedProfile.Name Then
                    ' A product code is looked up only when a test type is set. Otherwise the cell
                    ' keeps its previous content.
                    If labTestPreloggedChild.LabTestPrelogged.TestTypeID.HasValue Then
                        _row.Item("Product") = getProductCode(labTestPreloggedChild.LabTestPrelogged.TestTypeID)
                    End If
                End If
                showBarcodeMatchRow(_row)
            Else
                _row.Item("BarCode") = Nothing
                ' The index counts grid rows, so this applies only to the first data row, not to
                ' the first new child.
                If index = grid_AssociatedProfile.Rows.Fixed Then
                    _row.Item("SampleDepthFrom") = m_labTestPreloggedUtil.DefaultDepthTo
                Else
                    _row.Item("SampleDepthFrom") = Nothing
                End If

                _row.Item("SampleDepthTo") = Nothing
                _row.Item("BulkDensity") = Nothing
                _row.Item("Status") = ""
                If grid_AssociatedProfile.Name = grid_GrainAssociatedProfile.Name Or grid_AssociatedProfile.Name = grid_CottonAssociatedProfile.Name Then
                    _row.Item("Product") = ""
                End If
            End If
            index += 1
        Next
        setAssociatedEditing(grid_AssociatedProfile)
    End Sub

End Class
