' Saves the prelogged lab test window. It first runs every header and grid validator, then walks
' each editable sample row in the grid and pairs it with a child prelogged record. A child without
' a lab result is linked to a lab test by barcode. The child then either updates its existing
' database record or becomes a new record, built from the child's values plus the window's header
' fields. Each written record is then stamped with a shared batch ID: the parent's ID, or for a
' new batch the first saved record's ID. Every write is committed in its own short transaction,
' and a new one is opened straight after, so rows already saved stay saved when a later row fails.
Imports SoilMate.Data
Imports SoilMate.Action.Data
Imports C1.Win.C1FlexGrid

Imports SoilMate.ValuesConversion.ModValuesConversion
Imports SoilMate.ReportModule
Imports SoilMate.Common

Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

#Region " Global Declarations "
#End Region

#Region " Main Menu & Toolbar Events "
    ''' <summary>
    ''' Returns False with m_lastError set to "Validation errors" when any validator fails, before
    ''' anything is written. Otherwise it returns False only when a batch-ID update statement fails,
    ''' and m_lastError then holds the last such message.
    ''' </summary>
    Private Function saveDetail() As Boolean

        ' Moving focus from the text box to the grid ends any edit still open in those controls,
        ' so the validators below read the values the user just typed.
        Me.txtPurchaseOrderNo.Focus()
        Me.grdSamples.Focus()
        Dim errorCount As Boolean = False
        Dim lastError As String = ""

        ' Or rather than OrElse means every validator runs even after one fails, so all problems
        ' are flagged in one pass. errorCount is a Boolean that becomes True when any validator
        ' returns False.
        errorCount = errorCount Or Not validateDescription()
        errorCount = errorCount Or Not validatePurchaseOrder()
        errorCount = errorCount Or Not validateLaboratory()
        errorCount = errorCount Or Not validateSampleCells()
        errorCount = errorCount Or Not validateDuplicateBarcodes()
        Dim oldID As Integer?

        If errorCount Then
            m_lastError = "Validation errors"
            Return False
        End If
        ' oldID is the batch ID that records are stamped with. It is Nothing when the parent is
        ' being added and is the parent's ID when it is being edited.
        oldID = Nothing
        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add Then
        Else
            oldID = m_labTestPreloggedUtil.LabTestPrelogged.ID
        End If

        'open transaction
        Dim openError As String = Nothing
        Dim sqlt = DataUtil.OpenTransaction(openError)

        ' successCount stays True unless a batch update statement fails; those failures do not
        ' stop the loop.
        Dim successCount As Boolean = True
        Dim success As Boolean = False
        ' Rows with an index below the fixed-row count are header rows. For example, with one
        ' fixed row, rowStart is 1 and the first sample row has index 1.
        Dim rowStart = Me.grdSamples.Rows.Fixed
        Dim barcode As String = Nothing
        Dim newLabTestId As Long? = Nothing
        ' Filled by matchBarcodeLabTest and copied into newLabTestId only when that call returns
        ' True.
        Dim matchedLabTestID As Long
        Dim detailClass As New LabTest.LabTestPreloggedUtil
        For Each sampleRow As C1.Win.C1FlexGrid.Row In Me.grdSamples.Rows
            'only for editable rows
            If sampleRow.Index >= rowStart Then
                ' Reset to Nothing for each row, so a row that matches no child is not given the
                ' previous row's child.
                detailClass = Nothing
                For Each _LabTestPreloggedUtil As LabTest.LabTestPreloggedUtil In Me.m_labTestPreloggedChild
                    ' And binds tighter than Or, so a child matches on equal barcode, or on equal
                    ' ID when that ID is nonzero. This keeps unsaved children, which have ID 0,
                    ' from matching on ID alone. The first matching child wins.
                    If _LabTestPreloggedUtil.LabTestPrelogged.Barcode = sampleRow("barcode") Or _LabTestPreloggedUtil.LabTestPrelogged.ID = sampleRow("id") And _LabTestPreloggedUtil.LabTestPrelogged.ID <> 0 Then
                        detailClass = _LabTestPreloggedUtil
                        Exit For
                    End If
                Next

                ' A row with no matching child is skipped, and nothing is written for it.
                If detailClass Is Nothing Then
                    Continue For
                End If
                ' A child with no lab result yet is matched by barcode. On success matchedLabTestID holds the
                ' lab test ID. On failure the ID becomes Nothing and that is written to the
                ' record.
                If Not detailClass.AttachedLabResult Then

                    If Me.m_labTestPreloggedUtil.matchBarcodeLabTest(sampleRow("Barcode"), matchedLabTestID, barcode) Then
                        success = True
                        newLabTestId = matchedLabTestID
                        detailClass.LabTestPrelogged.LabTestID = newLabTestId
                    Else
                        success = False
                        newLabTestId = Nothing
                    End If

                Else
                    ' A child that already has a lab result keeps its existing LabTestID
                    ' unchanged.
                    newLabTestId = detailClass.LabTestPrelogged.LabTestID
                End If


                ' The existing record is looked up by the child's barcode first and by its ID
                ' second, the second only when that ID is nonzero. An exception in the ID lookup
                ' is ignored and leaves Nothing, so the row takes the insert path.
                Dim testPreloggedLinq = (From x In _smDB.LabTestPreloggeds Where x.Barcode = detailClass.LabTestPrelogged.Barcode Select x).FirstOrDefault
                If testPreloggedLinq Is Nothing Then
                    Try
                        If detailClass.LabTestPrelogged.ID <> 0 Then
                            testPreloggedLinq = (From x In _smDB.LabTestPreloggeds Where x.LabTestPreloggedID = detailClass.LabTestPrelogged.ID Select x).FirstOrDefault

                        End If
                    Catch ex As Exception

                    End Try

                End If
                If Not testPreloggedLinq Is Nothing Then
                    ' The paddock section is recomputed from the row's paddock, growing season and
                    ' growing year cells for the window's farm, so grid edits to those cells reach
                    ' the saved record.
                    detailClass.LabTestPrelogged.PaddockSectionID = getPaddockSectionID(sampleRow("paddock"), m_farm.ID, sampleRow("growingSeason"), sampleRow("growingYear"))
                    detailClass.LabTestPrelogged.LabTestID = newLabTestId
                    detailClass.LabTestPrelogged.updateDetail(sqlt)
                    ' The update is committed at once, and a fresh transaction is opened for the
                    ' next write. Clearing m_lastError first leaves it holding only an error from
                    ' opening that transaction.
                    sqlt.Commit()
                    DataUtil.CloseTransaction(sqlt)
                    m_lastError = ""
                    sqlt = DataUtil.OpenTransaction(m_lastError)
                    ' Links the updated record to the parent's batch ID. A new batch has none yet, so
                    ' this record's own ID becomes it, as for an inserted record below.
                    If Not oldID.HasValue OrElse oldID = 0 Then oldID = detailClass.LabTestPrelogged.ID
                    ' Both values are numbers turned into text. For example, with oldID 42 and
                    ' record ID 57 the statement is Update LabTestPrelogged SET
                    ' LabTestPreloggedIDBatch = 42 WHERE LabTestPreLoggedID=57.
                    Dim sqlText As String = "Update LabTestPrelogged SET LabTestPreloggedIDBatch = " & oldID.ToString & " WHERE LabTestPreLoggedID=" & detailClass.LabTestPrelogged.ID.ToString
                    ' A failure is recorded, and the loop goes on with the next row.
                    If Not m_dataUtil.ExecuteNonQuery(sqlText, sqlt) Then
                        lastError = "Delete Associated Error:" & m_labTestPreloggedUtil.LabTestPrelogged.LastError
                        successCount = False
                    End If

                    ' Commits the batch link on its own, so it survives even if a later row fails.
                    sqlt.Commit()
                    DataUtil.CloseTransaction(sqlt)
                    m_lastError = ""
                    sqlt = DataUtil.OpenTransaction(m_lastError)
                Else
                    ' The parent util object is reset to a blank Add record and reused as the
                    ' buffer for each inserted row. After a new row's "..." the window's util is
                    ' that row's own, so a fresh one is the buffer and the row's values are kept.
                    If m_labTestPreloggedUtil Is detailClass Then
                        m_labTestPreloggedUtil = New LabTest.LabTestPreloggedUtil
                        m_labTestPreloggedUtil.LoadLabTestPrelogged(EditModes.Add, 0, Nothing, True, False)
                    End If
                    ' Clears the buffer to a blank Add record before each insert, so the previous
                    ' inserted row's values are not carried into the fields set below.
                    m_labTestPreloggedUtil.LabTestPrelogged.loadDetail(EditModes.Add, 0L)
                    'copy over all fields except for current barcode
                    With m_labTestPreloggedUtil.LabTestPrelogged

                        .AdjustedYieldPotential = detailClass.LabTestPrelogged.AdjustedYieldPotential
                        .AvgBlockYield = detailClass.LabTestPrelogged.AvgBlockYield
                        ' The barcode comes from the row's Barcode cell and not from the child
                        ' record.
                        .Barcode = sampleRow("Barcode")
                        .BulkDensity = detailClass.LabTestPrelogged.BulkDensity
                        .ClimateID = detailClass.LabTestPrelogged.ClimateID
                        .Cotton_BuildUp_Period_K = detailClass.LabTestPrelogged.Cotton_BuildUp_Period_K
                        .Cotton_BuildUp_Period_P = detailClass.LabTestPrelogged.Cotton_BuildUp_Period_P
                        .Cotton_GreenManure_FactorID = detailClass.LabTestPrelogged.Cotton_GreenManure_FactorID
                        .Cotton_PreviousCrop_FactorID = detailClass.LabTestPrelogged.Cotton_PreviousCrop_FactorID
                        .Cotton_ProductionTypeID = detailClass.LabTestPrelogged.Cotton_ProductionTypeID
                        .Cotton_SoilStructure_FactorID = detailClass.LabTestPrelogged.Cotton_SoilStructure_FactorID
                        .Cotton_SoilType_FactorID = detailClass.LabTestPrelogged.Cotton_SoilType_FactorID
                        .CottonCompactionFactorID = detailClass.LabTestPrelogged.CottonCompactionFactorID
                        .CottonCropTypeID = detailClass.LabTestPrelogged.CottonCropTypeID
                        .CottonNAppliedPreplant = detailClass.LabTestPrelogged.CottonNAppliedPreplant
                        .CropClassID = detailClass.LabTestPrelogged.CropClassID
                        ' Crop info, description, laboratory and purchase order number are taken
                        ' from the window's header controls, so every inserted row gets the same
                        ' values for them.
                        .CropInfo = Me.txtCropInfo.Text
                        .Description = Me.text_Description.Text
                        .DistrictID = detailClass.LabTestPrelogged.DistrictID
                        .DistrictYieldPotential = detailClass.LabTestPrelogged.DistrictYieldPotential
                        .DryMassRateID = detailClass.LabTestPrelogged.DryMassRateID
                        If detailClass.LabTestPrelogged.EvaluationID.HasValue Then
                            ' EvaluationID is copied only when it has a value and that value is
                            ' nonzero as a Boolean. Otherwise the buffer keeps whatever the Add
                            ' load left there.
                            If detailClass.LabTestPrelogged.EvaluationID Then .EvaluationID = detailClass.LabTestPrelogged.EvaluationID
                        End If
                        .ExchHPct = detailClass.LabTestPrelogged.ExchHPct
                        .HarvestDate = detailClass.LabTestPrelogged.HarvestDate
                        .HarvestIndexAvg = detailClass.LabTestPrelogged.HarvestIndexAvg
                        .InCropN = detailClass.LabTestPrelogged.InCropN
                        .Irrigation = detailClass.LabTestPrelogged.Irrigation
                        .IrrigationVolume = detailClass.LabTestPrelogged.IrrigationVolume
                        .K_Concentration = detailClass.LabTestPrelogged.K_Concentration
                        .K_Estimate = detailClass.LabTestPrelogged.K_Estimate
                        .LabID = ( _
                         DataUtil.convNullableInteger(cboLaboratory.SelectedValue))
                        ' This is the lab test matched by barcode, the child's existing lab test,
                        ' or Nothing when no match was found.
                        .LabTestID = newLabTestId
                        .LatitudeGPS = detailClass.LabTestPrelogged.LatitudeGPS
                        .LegumeCropHarvested = detailClass.LabTestPrelogged.LegumeCropHarvested
                        .LegumeCropID = detailClass.LabTestPrelogged.LegumeCropID
                        .LocationID = detailClass.LabTestPrelogged.LocationID
                        .LocationSoilID = detailClass.LabTestPrelogged.LocationSoilID
                        .LongitudeGPS = detailClass.LabTestPrelogged.LongitudeGPS
                        .MillByProductAppRate = detailClass.LabTestPrelogged.MillByProductAppRate
                        .MillByProductID = detailClass.LabTestPrelogged.MillByProductID
                        .N_Concentration = detailClass.LabTestPrelogged.N_Concentration
                        .N_Estimate = detailClass.LabTestPrelogged.N_Estimate
                        .NonTestedNitricK = detailClass.LabTestPrelogged.NonTestedNitricK
                        .OverrideNTransferEfficiency = detailClass.LabTestPrelogged.OverrideNTransferEfficiency
                        .PaddockSectionID = getPaddockSectionID(sampleRow("paddock"), m_farm.ID, sampleRow("growingSeason"), sampleRow("growingYear"))
                        .ParentLabTestPreloggedID = detailClass.LabTestPrelogged.ParentLabTestPreloggedID
                        .PlantingDate = detailClass.LabTestPrelogged.PlantingDate
                        .PlantTypeID = detailClass.LabTestPrelogged.PlantTypeID
                        .PUm1ManureApplicationID = detailClass.LabTestPrelogged.PUm1ManureApplicationID
                        .PUm1ManureRate = detailClass.LabTestPrelogged.PUm1ManureRate
                        .PUm1ManureTypeID = detailClass.LabTestPrelogged.PUm1ManureTypeID
                        .PUm1PastPaddockCropID = detailClass.LabTestPrelogged.PUm1PastPaddockCropID
                        .PUm2ManureApplicationID = detailClass.LabTestPrelogged.PUm2ManureApplicationID
                        .PUm2ManureRate = detailClass.LabTestPrelogged.PUm2ManureRate
                        .PUm2ManureTypeID = detailClass.LabTestPrelogged.PUm2ManureTypeID
                        .PUm2PastPaddockCropID = detailClass.LabTestPrelogged.PUm2PastPaddockCropID
                        .PUm3ManureApplicationID = detailClass.LabTestPrelogged.PUm3ManureApplicationID
                        .PUm3ManureRate = detailClass.LabTestPrelogged.PUm3ManureRate
                        .PUm3ManureTypeID = detailClass.LabTestPrelogged.PUm3ManureTypeID
                        .PUm3PastPaddockCropID = detailClass.LabTestPrelogged.PUm3PastPaddockCropID
                        .PUm4ManureApplicationID = detailClass.LabTestPrelogged.PUm4ManureApplicationID
                        .PUm4ManureRate = detailClass.LabTestPrelogged.PUm4ManureRate
                        .PUm4ManureTypeID = detailClass.LabTestPrelogged.PUm4ManureTypeID
                        .PurchaseOrderNo = Me.txtPurchaseOrderNo.Text
                        .S_Concentration = detailClass.LabTestPrelogged.S_Concentration
                        .S_Estimate = detailClass.LabTestPrelogged.S_Estimate
                        .SampleDate = detailClass.LabTestPrelogged.SampleDate
                        .SampleDepthFrom = detailClass.LabTestPrelogged.SampleDepthFrom
                        .SampleDepthTo = detailClass.LabTestPrelogged.SampleDepthTo
                        ' Sequence follows the grid position. For example, with one fixed row the
                        ' first sample row, at index 1, gets sequence 0.
                        .Sequence = sampleRow.Index - 1
                        .SodiumBaseSatPct = detailClass.LabTestPrelogged.SodiumBaseSatPct
                        .TargetProtein = detailClass.LabTestPrelogged.TargetProtein
                        .TargetProteinHigh = detailClass.LabTestPrelogged.TargetProteinHigh
                        .TargetProteinLow = detailClass.LabTestPrelogged.TargetProteinLow
                        .TargetYield = detailClass.LabTestPrelogged.TargetYield
                        .TargetYieldHigh = detailClass.LabTestPrelogged.TargetYieldHigh
                        .TargetYieldLow = detailClass.LabTestPrelogged.TargetYieldLow
                        .TestTypeID = detailClass.LabTestPrelogged.TestTypeID
                        .ZaddocksDays = detailClass.LabTestPrelogged.ZaddocksDays
                    End With
                    ' The buffer is in Add mode, so this writes a new record. It is committed
                    ' before the record is read back, so the lookup below can find its generated
                    ' ID.
                    m_labTestPreloggedUtil.LabTestPrelogged.updateDetail(sqlt)
                    sqlt.Commit()
                    DataUtil.CloseTransaction(sqlt)
                    m_lastError = ""
                    sqlt = DataUtil.OpenTransaction(m_lastError)

                    ' The new record's ID is found by looking it up again with the child's
                    ' barcode.
                    Dim _labTestPreloggedLinq = (From x In _smDB.LabTestPreloggeds Where x.Barcode = detailClass.LabTestPrelogged.Barcode Select x).FirstOrDefault
                    If Not _labTestPreloggedLinq Is Nothing Then

                        Dim newIdString As String = "0"
                        ' When oldID is empty (Nothing) or 0, this record's own ID becomes the batch
                        ' ID and is stored in oldID, so later rows join the same batch.
                        If Not oldID.HasValue OrElse oldID = 0 Then
                            newIdString = _labTestPreloggedLinq.LabTestPreloggedID.ToString
                            oldID = CInt(newIdString)
                        Else
                            newIdString = oldID.ToString
                        End If
                        ' Example: for the first insert in a new batch, with new ID 88, the
                        ' statement is Update LabTestPrelogged SET
                        ' PreLogTypeID=1,LabTestPreloggedIDBatch = 88 WHERE LabTestPreLoggedID=88.
                        ' The first record therefore points to itself, and later rows then use 88.
                        ' PreLogTypeID is set to 1 only on this insert path.
                        Dim sqlText As String = "Update LabTestPrelogged SET PreLogTypeID=1,LabTestPreloggedIDBatch = " & newIdString & " WHERE LabTestPreLoggedID=" & _labTestPreloggedLinq.LabTestPreloggedID.ToString

                        ' As on the update path, a failure sets successCount to False but does not
                        ' stop the loop.
                        If Not m_dataUtil.ExecuteNonQuery(sqlText, sqlt) Then
                            lastError = "Update Batch ID Error:" & m_labTestPreloggedUtil.LabTestPrelogged.LastError
                            successCount = False
                        End If

                        ' Commits the batch stamp on its own, then opens a fresh transaction for
                        ' the next row.
                        sqlt.Commit()
                        DataUtil.CloseTransaction(sqlt)
                        m_lastError = ""
                        sqlt = DataUtil.OpenTransaction(m_lastError)

                    End If
                End If

            End If
        Next
        ' Closes the transaction opened after the last commit. Every write made by the loop has
        ' already been committed by this point.
        DataUtil.CloseTransaction(sqlt)
        ' When several batch updates fail, only the last message is reported.
        If Not successCount Then m_lastError = lastError
        Return successCount

    End Function
#End Region


End Class
