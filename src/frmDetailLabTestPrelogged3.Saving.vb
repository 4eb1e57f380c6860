' Saves a batch of prelogged lab test samples from the sample grid to the database. Validation
' runs first. Then each grid row below the fixed header rows is matched to an in-memory prelogged
' record, and either the stored row is updated through updateDetail or a new LINQ row is inserted
' from that record and the form's header fields. Each saved row's batch ID is then written with
' direct SQL. The transaction is committed or closed and reopened after each step, so rows are
' committed one at a time rather than as a single unit, and the first row saved in a new batch
' supplies the batch ID the later rows share.
Imports SoilMate.Data
Imports SoilMate.Data.DataUtil

Partial Public Class frmDetailLabTestPrelogged3
  Inherits System.Windows.Forms.Form

#Region "Save Prelogged Detail and Sample Data"

  ''' <summary>
  ''' Saves the batch: validates, then for each sample row updates the stored row or inserts a new
  ''' one, links it to its lab test and sets its batch ID. Returns False when validation or a batch ID
  ''' update fails.
  ''' </summary>
  Private Function saveDetail() As Boolean
    txtPurchaseOrderNo.Focus()
    grdSamples.Focus()

    Dim hasErrors As Boolean = False
    Dim errorMsg As String = ""

    ' The checks are joined with Or rather than OrElse, so all five validators run even after an
    ' earlier one fails.
    hasErrors = hasErrors Or Not validateDescription()
    hasErrors = hasErrors Or Not validatePurchaseOrder()
    hasErrors = hasErrors Or Not validateLaboratory()
    hasErrors = hasErrors Or Not validateSampleCells()
    hasErrors = hasErrors Or Not validateDuplicateBarcodes()

    If hasErrors Then
      m_lastError = "Validation errors"
      Return False
    End If

    ' In Add mode batchID stays Nothing until the first row is saved. Otherwise it starts as the
    ' parent record's ID, and every saved row joins that existing batch.
    Dim batchID As Integer? = Nothing

    If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add Then

    Else
      batchID = m_labTestPreloggedUtil.LabTestPrelogged.ID
    End If

    Dim transError As String = Nothing
    ' A single variable holds the current transaction. Each save step commits or closes it and
    ' opens a replacement, so an open transaction is assigned at the top of every loop pass.
    Dim tran As System.Data.SqlClient.SqlTransaction = OpenTransaction(transError)
    Dim detailIsOK As Boolean = True
    Dim barcodeIsThere As Boolean = False
    ' Grid rows with an index below Rows.Fixed are header rows and are skipped by the loop.
    Dim child_i As Integer = grdSamples.Rows.Fixed

    Dim barcode As String = Nothing

    Dim labTestID As Long
    Dim ltpctr As Long? = Nothing
    Dim lptm As New LabTest.LabTestPreloggedUtil

    For Each gdrw As C1.Win.C1FlexGrid.Row In grdSamples.Rows
      If gdrw.Index < child_i Then Continue For

      lptm = Nothing
      ' A record matches when its barcode equals the grid cell, or when its ID equals the row's id
      ' cell and is nonzero. The first match wins. For example, a record with ID 0 can match only
      ' by barcode. A grid row with no matching record is skipped entirely.
      For Each ltp As LabTest.LabTestPreloggedUtil In m_labTestPreloggedChild
        If ltp.LabTestPrelogged.Barcode = gdrw("barcode") Or (ltp.LabTestPrelogged.ID = gdrw("id") And ltp.LabTestPrelogged.ID <> 0) Then
          lptm = ltp
          Exit For
        End If
      Next

      If lptm Is Nothing Then Continue For
      ' Records without an attached lab result look up a lab test by barcode; if none is found,
      ' ltpctr is Nothing and the row is saved unlinked. Records with an attached result keep
      ' their existing LabTestID.
      If lptm.AttachedLabResult = False Then
        If m_labTestPreloggedUtil.matchBarcodeLabTest(CStr(gdrw("Barcode")), labTestID, barcode) Then
          barcodeIsThere = True
          ltpctr = labTestID
        Else
          barcodeIsThere = False
          ltpctr = Nothing
        End If

      Else
        ltpctr = lptm.LabTestPrelogged.LabTestID
      End If

      ' The stored row is found by barcode first, then by nonzero ID. Any exception from the ID
      ' lookup is swallowed and leaves dr as Nothing, which sends the row down the insert path.
      Dim dr As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = lptm.LabTestPrelogged.Barcode).FirstOrDefault


      If dr Is Nothing Then
        Try
          If lptm.LabTestPrelogged.ID <> 0 Then
            dr = (From x In _smDB.LabTestPreloggeds Where x.LabTestPreloggedID = lptm.LabTestPrelogged.ID).FirstOrDefault
          End If
        Catch ex As Exception

        End Try

      End If


      If Not dr Is Nothing Then

        ' The paddock section is recomputed from the row's paddock, farm, growing season and
        ' growing year cells before updateDetail writes the record within tran.
        lptm.LabTestPrelogged.PaddockSectionID = Me.getPaddockSectionID(CStr(gdrw("paddock")), CStr(gdrw("farm")), CStr(gdrw("growingSeason")), CStr(gdrw("growingYear")))
        lptm.LabTestPrelogged.LabTestID = ltpctr
        lptm.LabTestPrelogged.updateDetail(tran)


        ' Committing here, before the batch ID statement runs, means the detail update is kept
        ' even if the batch ID update that follows fails.
        tran.Commit()
        CloseTransaction(tran)
        m_lastError = ""
        tran = OpenTransaction(m_lastError)
        ' The batch ID is written by direct SQL rather than through updateDetail. For example,
        ' batchID 42 and ID 17 give "...LabTestPreloggedIDBatch = 42 WHERE LabTestPreLoggedID=17". A new
        ' batch has no batchID yet, so this row's own ID becomes it, as for an inserted row below.
        If Not batchID.HasValue OrElse batchID = 0 Then batchID = lptm.LabTestPrelogged.ID
        Dim updateTransQuery As String = "Update LabTestPrelogged SET LabTestPreloggedIDBatch = " & batchID.ToString() & " WHERE LabTestPreLoggedID=" & lptm.LabTestPrelogged.ID.ToString()
        Dim bitsdone As Boolean = m_dataUtil.ExecuteNonQuery(updateTransQuery, tran)
        ' A failure clears detailIsOK but does not stop the loop, so later rows are still saved.
        ' The message text is taken from the parent record's LastError.
        If Not bitsdone Then
          errorMsg = "Delete Associated Error:" & m_labTestPreloggedUtil.LabTestPrelogged.LastError
          detailIsOK = False
        End If


        tran.Commit()
        CloseTransaction(tran)
        m_lastError = ""
        tran = OpenTransaction(m_lastError)

      Else
        ' New rows copy most fields from the in-memory record. Description, crop info, purchase
        ' order number and laboratory come from the form's header controls, so every inserted row
        ' shares them, and the barcode comes from the grid cell.
        Dim drn As New Linq.LabTestPrelogged

        With drn
          .AdjustedYieldPotential = lptm.LabTestPrelogged.AdjustedYieldPotential
          .AvgBlockYield = lptm.LabTestPrelogged.AvgBlockYield
          .Barcode = CStr(gdrw("Barcode"))
          .BulkDensity = lptm.LabTestPrelogged.BulkDensity
          .ClimateID = lptm.LabTestPrelogged.ClimateID
          .Cotton_BuildUp_Period_K = lptm.LabTestPrelogged.Cotton_BuildUp_Period_K
          .Cotton_BuildUp_Period_P = lptm.LabTestPrelogged.Cotton_BuildUp_Period_P
          .Cotton_GreenManure_FactorID = lptm.LabTestPrelogged.Cotton_GreenManure_FactorID
          .Cotton_PreviousCrop_FactorID = lptm.LabTestPrelogged.Cotton_PreviousCrop_FactorID
          .Cotton_ProductionTypeID = lptm.LabTestPrelogged.Cotton_ProductionTypeID
          .Cotton_SoilStructure_FactorID = lptm.LabTestPrelogged.Cotton_SoilStructure_FactorID
          .Cotton_SoilType_FactorID = lptm.LabTestPrelogged.Cotton_SoilType_FactorID
          .CottonCompactionFactorID = lptm.LabTestPrelogged.CottonCompactionFactorID
          .CottonCropTypeID = lptm.LabTestPrelogged.CottonCropTypeID
          .CottonNAppliedPreplant = lptm.LabTestPrelogged.CottonNAppliedPreplant
          .Sugar_CropClassID = lptm.LabTestPrelogged.CropClassID
          .CropInfo = Me.txtCropInfo.Text
          .Description = Me.text_Description.Text
          .DistrictID = lptm.LabTestPrelogged.DistrictID
          .DistrictYieldPotential = lptm.LabTestPrelogged.DistrictYieldPotential
          .Sugar_DryMass_RateID = lptm.LabTestPrelogged.DryMassRateID

          ' The nullable value is tested as a Boolean, so EvaluationID is copied only when it is
          ' present and nonzero. A zero leaves drn's EvaluationID unset.
          If lptm.LabTestPrelogged.EvaluationID.HasValue Then
            If lptm.LabTestPrelogged.EvaluationID Then .EvaluationID = lptm.LabTestPrelogged.EvaluationID
          End If
          .ExchHPct = lptm.LabTestPrelogged.ExchHPct
          .HarvestDate = lptm.LabTestPrelogged.HarvestDate
          .HarvestIndexAvg = lptm.LabTestPrelogged.HarvestIndexAvg
          .InCropN = lptm.LabTestPrelogged.InCropN
          .Irrigation = lptm.LabTestPrelogged.Irrigation
          .IrrigationVolume = lptm.LabTestPrelogged.IrrigationVolume
          .K_Concentration = lptm.LabTestPrelogged.K_Concentration
          .K_Estimate = lptm.LabTestPrelogged.K_Estimate
          .LabID = convNullableInteger(Me.cboLaboratory.SelectedValue)
          .LabTestID = ltpctr
          .LatitudeGPS = lptm.LabTestPrelogged.LatitudeGPS
          .LegumeCropHarvested = lptm.LabTestPrelogged.LegumeCropHarvested
          .Sugar_LegumeCropID = lptm.LabTestPrelogged.LegumeCropID
          .LocationID = lptm.LabTestPrelogged.LocationID
          .LocationSoilID = lptm.LabTestPrelogged.LocationSoilID
          .LongitudeGPS = lptm.LabTestPrelogged.LongitudeGPS
          .Sugar_MillByProduct_AppRate = lptm.LabTestPrelogged.MillByProductAppRate
          .Sugar_MillByProductID = lptm.LabTestPrelogged.MillByProductID
          .N_Concentration = lptm.LabTestPrelogged.N_Concentration
          .N_Estimate = lptm.LabTestPrelogged.N_Estimate
          .NonTestedNitricK = lptm.LabTestPrelogged.NonTestedNitricK
          .OverrideNTransferEfficiency = lptm.LabTestPrelogged.OverrideNTransferEfficiency
          .PaddockSectionID = Me.getPaddockSectionID(CStr(gdrw("paddock")), CStr(gdrw("farm")), CStr(gdrw("growingSeason")), CStr(gdrw("growingYear")))
          .ParentLabTestPreloggedID = lptm.LabTestPrelogged.ParentLabTestPreloggedID
          .PlantingDate = lptm.LabTestPrelogged.PlantingDate
          .Sugar_PlantTypeID = lptm.LabTestPrelogged.PlantTypeID
          .PUm1ManureApplicationID = lptm.LabTestPrelogged.PUm1ManureApplicationID
          .PUm1ManureRate = lptm.LabTestPrelogged.PUm1ManureRate
          .PUm1ManureTypeID = lptm.LabTestPrelogged.PUm1ManureTypeID
          .PUm1PastPaddockCropID = lptm.LabTestPrelogged.PUm1PastPaddockCropID
          .PUm2ManureApplicationID = lptm.LabTestPrelogged.PUm2ManureApplicationID
          .PUm2ManureRate = lptm.LabTestPrelogged.PUm2ManureRate
          .PUm2ManureTypeID = lptm.LabTestPrelogged.PUm2ManureTypeID
          .PUm2PastPaddockCropID = lptm.LabTestPrelogged.PUm2PastPaddockCropID
          .PUm3ManureApplicationID = lptm.LabTestPrelogged.PUm3ManureApplicationID
          .PUm3ManureRate = lptm.LabTestPrelogged.PUm3ManureRate
          .PUm3ManureTypeID = lptm.LabTestPrelogged.PUm3ManureTypeID
          .PUm3PastPaddockCropID = lptm.LabTestPrelogged.PUm3PastPaddockCropID
          .PUm4ManureApplicationID = lptm.LabTestPrelogged.PUm4ManureApplicationID
          .PUm4ManureRate = lptm.LabTestPrelogged.PUm4ManureRate
          .PUm4ManureTypeID = lptm.LabTestPrelogged.PUm4ManureTypeID

          .PurchaseOrderNo = Me.txtPurchaseOrderNo.Text
          .S_Concentration = lptm.LabTestPrelogged.S_Concentration
          .S_Estimate = lptm.LabTestPrelogged.S_Estimate
          .SampleDate = lptm.LabTestPrelogged.SampleDate
          .SampleDepthFrom = lptm.LabTestPrelogged.SampleDepthFrom
          .SampleDepthTo = lptm.LabTestPrelogged.SampleDepthTo
          ' Sequence is the grid row index minus one. With one fixed row, for example, the first
          ' data row at index 1 gets sequence 0.
          .Sequence = gdrw.Index - 1
          .SodiumBaseSatPct = lptm.LabTestPrelogged.SodiumBaseSatPct
          .TargetProtein = lptm.LabTestPrelogged.TargetProtein
          .TargetProteinHigh = lptm.LabTestPrelogged.TargetProteinHigh
          .TargetProteinLow = lptm.LabTestPrelogged.TargetProteinLow
          .TargetYield = lptm.LabTestPrelogged.TargetYield
          .TargetYieldHigh = lptm.LabTestPrelogged.TargetYieldHigh
          .TargetYieldLow = lptm.LabTestPrelogged.TargetYieldLow
          .TestTypeID = lptm.LabTestPrelogged.TestTypeID
          .ZaddocksDays = lptm.LabTestPrelogged.ZaddocksDays

          ' Both timestamps take the same local time on insert.
          .DateModified = Now
          .DateCreated = Now

        End With

        _smDB.LabTestPreloggeds.InsertOnSubmit(drn)
        _smDB.SubmitChanges()


        ' When the row is linked to a lab test, that lab test's paddock section is set to match
        ' the new row. If the lab test is not found, this step is skipped.
        If Not ltpctr Is Nothing Then
          Dim linkedLabTest As Linq.LabTest = (From x In _smDB.LabTests Where x.LabTestID = ltpctr.Value).FirstOrDefault
          If Not linkedLabTest Is Nothing Then
            linkedLabTest.PaddockSectionID = drn.PaddockSectionID
            _smDB.SubmitChanges()
          End If
        End If

        ' The current transaction is replaced by a fresh one before the batch ID statement below
        ' runs.
        CloseTransaction(tran)
        m_lastError = ""
        tran = OpenTransaction(m_lastError)
        ' The new row is read back by barcode to get the database ID that the batch update needs.
        Dim dr2 As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds Where x.Barcode = lptm.LabTestPrelogged.Barcode).FirstOrDefault

        If Not dr2 Is Nothing Then
          Dim bt As String = "0"
          ' When batchID is Nothing or 0, the first inserted row's own ID becomes the batch ID for
          ' the rest. For example, a new ID of 105 makes this row and later rows batch 105.
          If Not batchID.HasValue OrElse batchID = 0 Then
            bt = dr2.LabTestPreloggedID.ToString()
            batchID = CInt(bt)
          Else
            bt = batchID.ToString()
          End If

          ' Unlike the update path, this statement also sets PreLogTypeID to 3. For example, bt
          ' "105" and ID 108 give "...PreLogTypeID=3,LabTestPreloggedIDBatch = 105 WHERE
          ' LabTestPreLoggedID=108".
          Dim updateTransQuery As String = "Update LabTestPrelogged SET PreLogTypeID=3,LabTestPreloggedIDBatch = " & bt & " WHERE LabTestPreLoggedID=" & dr2.LabTestPreloggedID.ToString()

          Dim bitsdone As Boolean = m_dataUtil.ExecuteNonQuery(updateTransQuery, tran)
          If Not bitsdone Then
            errorMsg = "Update Batch ID Error:" & m_labTestPreloggedUtil.LabTestPrelogged.LastError
            detailIsOK = False
          End If


          tran.Commit()
          CloseTransaction(tran)
          m_lastError = ""
          tran = OpenTransaction(m_lastError)


        End If
      End If

    Next


    ' Closes the last replacement transaction. If several rows failed, errorMsg holds only the
    ' latest failure, since each failure overwrites it.
    CloseTransaction(tran)
    If Not detailIsOK Then m_lastError = errorMsg
    Return detailIsOK

  End Function

#End Region
End Class
