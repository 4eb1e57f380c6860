' Validates the prelogged lab test form and writes it to the database inside one SQL transaction.
' saveDetail runs every field validator, then, for grain or cotton evaluations, the
' associated-barcode check, and stops before touching the database if any fail. It then finds or
' creates the paddock section the sample belongs to, copies the form controls onto
' m_labTestPreloggedUtil.LabTestPrelogged according to the evaluation model, saves it, relinks a
' barcode-matched lab test, saves associated profiles and deletes child rows no longer associated.
' Sugarcane paddock links are synced through a LINQ DataContext on the same transaction, and the
' Finally block commits only when the Try reached its end.
Imports SoilMate.Data
Imports SoilMate.Recommendation
Imports SoilMate.Linq

Partial Public Class frmDetailLabTestPrelogged
  Inherits System.Windows.Forms.Form


#Region "Private Methods"

#Region "SaveDetail"

  ''' <summary>
  ''' Returns True only after the whole save has committed. On any failure it returns False with a
  ''' message in m_lastError, and anything written inside the transaction is rolled back.
  ''' </summary>
  Private Function saveDetail() As Boolean

    ' objEval stays Nothing when no evaluation is set. Every model-specific branch below checks it
    ' first, so such a record gets only the common fields.
    Dim objEval As Recommendation.Evaluation = Nothing
    If m_evaluation IsNot Nothing Then
      objEval = New Recommendation.Evaluation(m_evaluation.ID)
    End If

    ''validate data
    Dim fError As Boolean = False

    ' VB's Or does not short-circuit, so every validator is called even after an earlier one has
    ' failed, rather than stopping at the first failure.
    fError = fError Or Not validateDescription()
    fError = fError Or Not validateBarcode()
    fError = fError Or Not validateFarmPaddock()
    fError = fError Or Not validateGrowingSeasonYear()
    fError = fError Or Not validateGrowingSeasonSeason()
    fError = fError Or Not validateSampleDepthFrom()
    fError = fError Or Not validateSampleDepthTo()

    fError = fError Or Not validatePurchaseOrder()
    fError = fError Or Not validateLaboratory()
    fError = fError Or Not validateProduct()

    If objEval IsNot Nothing Then

      ' Grain is tested before cotton, so an evaluation holding both models is validated as grain
      ' only. The same precedence repeats in every grain/cotton branch below.
      If objEval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then

        fError = fError Or Not validateGrainSampleDepthFrom()
        fError = fError Or Not validateGrainSampleDepthTo()
        fError = fError Or Not validateGrainBulkDensity()
        fError = fError Or Not validateGrainTargetYield()
        fError = fError Or Not validateGrainTargetProtein()

      ElseIf objEval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then

        fError = fError Or Not validateCottonSampleDepthFrom()
        fError = fError Or Not validateCottonSampleDepthTo()
        fError = fError Or Not validateCottonBulkDensity()
        fError = fError Or Not validateCottonTargetYield()
        fError = fError Or Not validateCottonNAppliedPreplant()

      End If

    End If

    ' Manure rates and the GPS coordinate are validated for every record, although the manure
    ' fields are only stored for grain and cotton evaluations.
    fError = fError Or Not validatePUm1ManureRate()
    fError = fError Or Not validatePUm2ManureRate()
    fError = fError Or Not validatePUm3ManureRate()
    fError = fError Or Not validatePUm4ManureRate()

    fError = fError Or Not validateGPSCoordinate()

    ''verify associated Barcodes
    If Not fError Then

      ' The associated-barcode check on the model's grid runs only when all field validation
      ' passed.
      If objEval IsNot Nothing Then

        If objEval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then
          fError = fError Or Not validateBarcodes(grid_GrainAssociatedProfile)
        ElseIf objEval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
          fError = fError Or Not validateBarcodes(grid_CottonAssociatedProfile)
        End If

      End If

    End If

    ' Any failed check above lands here with no transaction opened. m_lastError gets a generic
    ' text rather than naming the field.
    If fError Then
      m_lastError = "Validation errors"
      Return False
    End If

    ''begin transaction
    Dim fMatchLabTest As Boolean = False
    Dim lngLabTestID As Long
    Dim lngPriLabTestPrelogged As Long

    ' Barcode matching applies only to a record not already attached to a lab result. When
    ' matchBarcodeLabTest reports a match, lngLabTestID holds the existing lab test's ID. It is
    ' kept as lngPriLabTestPrelogged and later moved to the paddock section.
    If Not m_labTestPreloggedUtil.AttachedLabResult Then
      Dim strCropType As String = Nothing

      If (m_labTestPreloggedUtil.matchBarcodeLabTest(text_Barcode.Text, lngLabTestID, strCropType)) Then
        fMatchLabTest = True
        lngPriLabTestPrelogged = lngLabTestID
      End If

    End If

    ' This associated-profile matching runs before the transaction opens, so it is not covered by
    ' the rollback below.
    If objEval IsNot Nothing Then

      If objEval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then
        saveDetailMatchAssociatedProfile(grid_GrainAssociatedProfile)
      ElseIf objEval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
        saveDetailMatchAssociatedProfile(grid_CottonAssociatedProfile)
      End If

    End If

    Dim strError As String = Nothing
    ' If no transaction can be opened, the method returns with the error text OpenTransaction
    ' supplied in strError.
    Dim trans As SqlClient.SqlTransaction = DataUtil.OpenTransaction(strError)
    If trans Is Nothing Then
      m_lastError = strError
      Return False
    End If

    ' fTransOK becomes True only as the last step of the Try. Any Return False or exception in
    ' between leaves it False, and the Finally block then rolls back.
    Dim fTransOK As Boolean = False
    Try

      '' check for soil samples
      Dim lngSoilID As Long
      Dim dtUpdate As Date
      ' lngSoilID ends up as the paddock section ID in one of three cases: the attached section,
      ' the section chosen in the combo, or a new section created below.
      If m_labTestPreloggedUtil.AttachedLabResult Then
        lngSoilID = m_paddockSection.ID

        If Not updateSoilTexture(CInt(lngSoilID), trans) Then
          Return False
        End If


      Else

        ' validateCombo decides whether a paddock section was picked. When none was, a season
        ' year, management zone and section are built for the current paddock.
        If DataUtil.validateCombo(combo_PaddockSection, False) Then
          lngSoilID = CLng(combo_PaddockSection.SelectedValue)

          If Not updateSoilTexture(CInt(lngSoilID), trans) Then
            Return False
          End If

        Else

          ''get Season Year ID
          Dim objSeasonYear As New Data.SeasonYear
          ' getSeasonYear looks up the year and season. When it returns False, a new season year
          ' row is added in the transaction. Either way, objSeasonYear.ID then keys the new zone.
          If Not objSeasonYear.getSeasonYear(m_year, m_seasonID) Then

            '' add the season year
            objSeasonYear.loadDetail(EditModes.Add, 0)
            objSeasonYear.GrowingYear = m_year
            objSeasonYear.SeasonID = m_seasonID

            If Not objSeasonYear.updateDetail(trans) Then
              m_lastError = "Error adding Growing Season  - " & objSeasonYear.LastError
              Return False
            End If

          End If

          ' The zone is keyed by season year and paddock and named after the whole paddock; a
          ' paddock named North gives "All of North".
          Dim objZone As New Data.ManagementZone(Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, objSeasonYear.ID, m_paddock.ID)
          objZone.loadDetail(EditModes.Add, 0)
          objZone.ManagementZoneName = "All of " & m_paddock.PaddockName
          If Not objZone.updateDetail(trans) Then
            m_lastError = "Error adding Management Zone  - " & objZone.LastError
            Return False
          End If

          Dim objSection As New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, objZone.ID)
          objSection.loadDetail(EditModes.Add, 0)
          objSection.PaddockSectionName = "All of " & m_paddock.PaddockName
          objSection.CropID = 1
          ' The new section takes its soil texture straight from the combo, where existing
          ' sections get it through updateSoilTexture.
          objSection.SoilTextureID = combo_SoilTexture.SelectedValue
          If Not objSection.updateDetail(trans) Then
            m_lastError = "Error adding Paddock Section  - " & objSection.LastError
            Return False
          End If

          lngSoilID = objSection.ID

        End If

      End If

      With m_labTestPreloggedUtil.LabTestPrelogged

        .Description = text_Description.Text
        .Barcode = text_Barcode.Text
        .LabID = DataUtil.convToNullableInteger(DataUtil.comboValue(cboLaboratory))
        .TestTypeID = DataUtil.convToNullableInteger(DataUtil.comboValue(cboProduct))
        .PurchaseOrderNo = txtPurchaseOrderNo.Text

        ' An attached record keeps its LabTestID and gets no section. A barcode-matched record
        ' points at the matched lab test instead of a section, and the section is set on that lab
        ' test below. Otherwise the record points at the section and has no lab test.
        If m_labTestPreloggedUtil.AttachedLabResult Then
          .PaddockSectionID = Nothing
        ElseIf fMatchLabTest Then
          .PaddockSectionID = Nothing
          .LabTestID = CInt(lngPriLabTestPrelogged)
        Else
          .PaddockSectionID = CInt(lngSoilID)
          .LabTestID = Nothing
        End If

        .LatitudeGPS = m_latitudeGPS
        .LongitudeGPS = m_longitudeGPS

        ' Set True for both the grain and the cotton model. It decides below whether the PUm
        ' past-crop and manure fields are stored or cleared.
        Dim fEval_NPlanNGrain As Boolean = False

        ' General sample date and depths are set first, and density, yield, protein and cotton
        ' values are cleared. The model branches then overwrite them, so values from another model
        ' do not linger.
        .SampleDate = modMain.GetControlDate(date_SampleDateTime)

        .PlantingDate = Nothing

        .HarvestDate = Nothing

        .SampleDepthFrom = DataUtil.convNullableDecimal(text_SampleDepthFrom.Text)
        .SampleDepthTo = DataUtil.convNullableDecimal(text_SampleDepthTo.Text)

        .BulkDensity = Nothing

        .TargetYield = Nothing
        .TargetProtein = Nothing

        .CottonNAppliedPreplant = Nothing

        .CottonCropTypeID = Nothing
        .CottonCompactionFactorID = Nothing


        ' Without an evaluation only EvaluationID is cleared; the location fields keep their
        ' values.
        If objEval Is Nothing Then
          .EvaluationID = Nothing
        Else
          .EvaluationID = m_evaluation.ID
          ' Location IDs are cleared before the grain or cotton branch calls saveDetaiLocation, so
          ' a sugarcane evaluation is saved with no location.
          .LocationID = Nothing
          .LocationSoilID = Nothing

          If objEval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then


            fEval_NPlanNGrain = True

            ' save Location first
            saveDetaiLocation(m_labTestPreloggedUtil.LabTestPrelogged)

            ' Grain dates and depths replace the general SampleDate and depths set above.
            .SampleDate = modMain.GetControlDate(date_GrainSampleDate)
            .PlantingDate = modMain.GetControlDate(date_GrainPlantingDate)
            .HarvestDate = modMain.GetControlDate(date_GrainHarvestDate)

            .SampleDepthFrom = DataUtil.convNullableDecimal(text_GrainSampleDepthFrom.Text)
            .SampleDepthTo = DataUtil.convNullableDecimal(text_GrainSampleDepthTo.Text)

            .BulkDensity = DataUtil.convNullableDecimal(text_GrainBulkDensity.Text)

            .TargetYield = DataUtil.convNullableDecimal(text_GrainTargetYield.Text)
            .TargetProtein = DataUtil.convNullableDecimal(text_GrainTargetProtein.Text)

          ElseIf objEval.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then

            ' Sugarcane fields come from their own controls. fEval_NPlanNGrain stays False here,
            ' so all PUm fields are cleared for sugarcane.
            .DistrictID = DataUtil.convToNullableInteger(DataUtil.comboValue(combo_District))
            .DistrictYieldPotential = DataUtil.convToNullableDecimal(text_DYP.Text)
            .AvgBlockYield = DataUtil.convToNullableDecimal(text_ABY.Text)
            .AdjustedYieldPotential = DataUtil.convToNullableDecimal(Text_ADYP.Text)
            .CropClassID = DataUtil.convToNullableInteger(DataUtil.comboValue(Combo_CropClass))
            .PlantTypeID = DataUtil.convToNullableInteger(DataUtil.comboValue(Combo_PlantType))
            .LegumeCropID = DataUtil.convToNullableInteger(DataUtil.comboValue(Combo_LegumeCrop))
            .LegumeCropHarvested = DataUtil.convToNullableBoolean(DataUtil.comboValue(Combo_Harvested))
            .DryMassRateID = DataUtil.convToNullableInteger(DataUtil.comboValue(Combo_DryMassRating))
            .Irrigation = DataUtil.convToNullableBoolean(DataUtil.comboValue(Combo_Irrigation))
            .IrrigationVolume = DataUtil.convToNullableDecimal(text_IrrigationVolume.Text)
            .N_Concentration = DataUtil.convToNullableDecimal(Text_NConcentration.Text)
            .N_Estimate = DataUtil.convToNullableDecimal(text_NEstimate.Text)
            .S_Concentration = DataUtil.convToNullableDecimal(Text_SConcentration.Text)
            .S_Estimate = DataUtil.convToNullableDecimal(text_SEstimate.Text)
            .K_Concentration = DataUtil.convToNullableDecimal(Text_KConcentration.Text)
            .K_Estimate = DataUtil.convToNullableDecimal(text_KEstimate.Text)
            .NonTestedNitricK = DataUtil.convToNullableDecimal(text_NonTestedNitricK.Text)
            .MillByProductID = DataUtil.convToNullableInteger(DataUtil.comboValue(combo_millbyproduct))
            .MillByProductAppRate = DataUtil.convToNullableDecimal(DataUtil.comboValue(Combo_MillByProductRate))

          ElseIf objEval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then

            fEval_NPlanNGrain = True

            ' save Location first
            saveDetaiLocation(m_labTestPreloggedUtil.LabTestPrelogged)

            .SampleDate = modMain.GetControlDate(date_CottonSampleDate)
            .PlantingDate = modMain.GetControlDate(date_CottonPlantingDate)
            .HarvestDate = modMain.GetControlDate(date_CottonHarvestDate)

            .SampleDepthFrom = DataUtil.convNullableDecimal(text_CottonSampleDepthFrom.Text)
            .SampleDepthTo = DataUtil.convNullableDecimal(text_CottonSampleDepthTo.Text)

            .BulkDensity = DataUtil.convNullableDecimal(text_CottonBulkDensity.Text)

            .TargetYield = DataUtil.convNullableDecimal(text_CottonTargetYield.Text)

            .CottonNAppliedPreplant = DataUtil.convNullableDecimal(text_cottonNAppliedPreplant.Text)

            .CottonCropTypeID = DataUtil.convNullableInteger(combo_CottonCropType.SelectedValue)

            .CottonCompactionFactorID = DataUtil.convNullableInteger(combo_CottonCompactionFactor.SelectedValue)

            ' These cotton factor and climate IDs are always stored empty from this form.
            .Cotton_PreviousCrop_FactorID = Nothing

            .Cotton_ProductionTypeID = Nothing

            .Cotton_SoilStructure_FactorID = Nothing
            .Cotton_SoilType_FactorID = Nothing

            .ClimateID = Nothing

          End If


        End If 'get Evaluation Model

        If fEval_NPlanNGrain Then

          .PUm1PastPaddockCropID = DataUtil.convNullableInteger(combo_PUm1PastPaddockCropID.SelectedValue)
          .PUm2PastPaddockCropID = DataUtil.convNullableInteger(combo_PUm2PastPaddockCropID.SelectedValue)
          .PUm3PastPaddockCropID = DataUtil.convNullableInteger(combo_PUm3PastPaddockCropID.SelectedValue)

          .PUm1ManureTypeID = DataUtil.convNullableInteger(combo_PUm1ManureTypeID.SelectedValue)
          .PUm1ManureApplicationID = DataUtil.convNullableInteger(combo_PUm1ManureApplicationID.SelectedValue)
          .PUm1ManureRate = DataUtil.convNullableDecimal(text_PUm1ManureRate.Text)

          .PUm2ManureTypeID = DataUtil.convNullableInteger(combo_PUm2ManureTypeID.SelectedValue)
          .PUm2ManureApplicationID = DataUtil.convNullableInteger(combo_PUm2ManureApplicationID.SelectedValue)
          .PUm2ManureRate = DataUtil.convNullableDecimal(text_PUm2ManureRate.Text)

          .PUm3ManureTypeID = DataUtil.convNullableInteger(combo_PUm3ManureTypeID.SelectedValue)
          .PUm3ManureApplicationID = DataUtil.convNullableInteger(combo_PUm3ManureApplicationID.SelectedValue)
          .PUm3ManureRate = DataUtil.convNullableDecimal(text_PUm3ManureRate.Text)

          .PUm4ManureTypeID = DataUtil.convNullableInteger(combo_PUm4ManureTypeID.SelectedValue)
          .PUm4ManureApplicationID = DataUtil.convNullableInteger(combo_PUm4ManureApplicationID.SelectedValue)
          .PUm4ManureRate = DataUtil.convNullableDecimal(text_PUm4ManureRate.Text)

        Else

          .PUm1PastPaddockCropID = Nothing
          .PUm2PastPaddockCropID = Nothing
          .PUm3PastPaddockCropID = Nothing

          .PUm1ManureTypeID = Nothing
          .PUm1ManureApplicationID = Nothing
          .PUm1ManureRate = Nothing

          .PUm2ManureTypeID = Nothing
          .PUm2ManureApplicationID = Nothing
          .PUm2ManureRate = Nothing

          .PUm3ManureTypeID = Nothing
          .PUm3ManureApplicationID = Nothing
          .PUm3ManureRate = Nothing

          .PUm4ManureTypeID = Nothing
          .PUm4ManureApplicationID = Nothing
          .PUm4ManureRate = Nothing

        End If

        ' dtUpdate is taken once and passed to saveDetailAssociatedProfile below, so the main
        ' record and its associated profiles share one modification time.
        dtUpdate = Now
        .UpdateDateModified(dtUpdate)
        If Not .updateDetail(trans) Then
          m_lastError = "Error adding Primary Lab Test Pre-logged - " & m_labTestPreloggedUtil.LabTestPrelogged.LastError
          Return False
        End If


        ' The barcode-matched lab test is loaded for editing and moved to the section in lngSoilID
        ' within the same transaction.
        If fMatchLabTest Then

          Dim objLabTest As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
          If Not objLabTest.loadDetail(EditModes.Edit, lngPriLabTestPrelogged) Then
            m_lastError = "Error loading Primary Lab Test - " & objLabTest.LastError
            Return False
          End If

          objLabTest.PaddockSectionID = lngSoilID
          If Not objLabTest.updateDetail(trans) Then
            m_lastError = "Error updating Primary Lab Test - " & objLabTest.LastError
            Return False
          End If

        End If

      End With


      '' save ASSOCIATED Soil Profile - both grid and image
      Dim strAssociatedIDList As String = ""

      ' strAssociatedIDList is read after the grain or cotton profile save and drives the delete
      ' below. For other models it stays empty.
      If objEval IsNot Nothing Then

        If objEval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then
          If Not saveDetailAssociatedProfile(grid_GrainAssociatedProfile, trans, lngSoilID, dtUpdate, strAssociatedIDList) Then
            Return False
          End If

        ElseIf objEval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
          If Not saveDetailAssociatedProfile(grid_CottonAssociatedProfile, trans, lngSoilID, dtUpdate, strAssociatedIDList) Then
            Return False
          End If

        End If

      End If


      Dim strSQL As String
      ' Deletes child rows of this record that are no longer associated. With a list of 12,15,
      ' child rows with any other ID are deleted. With an empty list, which includes every record
      ' without a grain or cotton evaluation, all child rows go.
      strSQL = "DELETE FROM LabTestPrelogged WHERE ParentLabTestPreloggedID = " & m_labTestPreloggedUtil.LabTestPrelogged.ID
      If strAssociatedIDList.Length > 0 Then
        strSQL &= " AND LabTestPreloggedID NOT IN (" & strAssociatedIDList & ")"
      End If

      If Not m_dataUtil.ExecuteNonQuery(strSQL, trans) Then
        m_lastError = "Delete Associated Error:" & m_dataUtil.LastError
        Return False
      End If

      ' Settings are saved from the stored SampleDepthTo only after the record and its children
      ' were written. This call is not given trans.
      m_labTestPreloggedUtil.SaveSettings(m_seasonID, m_year, m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo)

      If objEval IsNot Nothing Then

        ' Sugarcane only. Adds a link row for each selected paddock that lacks one, then deletes
        ' link rows for paddocks in the unselected list. These changes go through a context on
        ' trans's connection, so they commit or roll back with the rest of this method.
        If objEval.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then

          '' sugarcane specific - update multiple paddock reference if any
          Dim linkDB As New System.Data.Linq.DataContext(trans.Connection)
          ' Attaching trans lets the context's commands run on a connection that already has a
          ' pending transaction. Without it, ADO.NET refuses to execute them.
          linkDB.Transaction = trans

          '' first add record for any old references
          For Each item In lbxSelectedPaddocks.Items
            Dim intValue As Integer = 0
            ' item.value is read late-bound and converted to a paddock ID. Each link row is looked
            ' up by record ID and paddock ID.
            intValue = CInt(item.value)
            Dim objPaddock = (From mb In linkDB.GetTable(Of LabTestPreloggedPaddock)()
                              Where mb.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID And _
                                    mb.PaddockID = intValue
                              Select mb).FirstOrDefault

            If objPaddock Is Nothing Then
              '' insert here
              Dim objMB As New LabTestPreloggedPaddock
              With objMB
                .LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                .PaddockID = intValue
              End With
              linkDB.GetTable(Of LabTestPreloggedPaddock)().InsertOnSubmit(objMB)
              ' SubmitChanges runs per insert inside trans, so nothing here is committed until the
              ' Finally block commits.
              linkDB.SubmitChanges()
            End If
          Next

          '' then delete any records that are NOT in selection list
          For Each item In lbxPaddocks.Items
            Dim intValue As Integer = 0
            intValue = CInt(item.value)
            Dim objPaddock = (From mb In linkDB.GetTable(Of LabTestPreloggedPaddock)()
                              Where mb.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID And _
                                    mb.PaddockID = intValue
                              Select mb).FirstOrDefault

            ' Only existing link rows are deleted; paddocks in the list with no row are skipped.
            If objPaddock IsNot Nothing Then
              linkDB.GetTable(Of LabTestPreloggedPaddock)().DeleteOnSubmit(objPaddock)
              linkDB.SubmitChanges()
            End If

          Next

        End If

      End If

      ' Reached only when every step succeeded; the Finally block reads this flag and commits.
      fTransOK = True

      Return True

    Catch ex As Exception

      ' Any exception, from SQL, LINQ or conversion calls alike, becomes a False return carrying
      ' its message, and the transaction is rolled back.
      m_lastError = "Error during update: " & ex.Message
      Return False

    Finally

      ' Finally runs for every Return inside the Try, so each early exit above is rolled back
      ' here.
      If fTransOK Then
        trans.Commit()
      Else
        trans.Rollback()
      End If

      ' The transaction is closed through DataUtil whether it was committed or rolled back.
      DataUtil.CloseTransaction(trans)

    End Try

  End Function

#End Region

#End Region

End Class
