' Saves the prelogged lab test edited on this form. It runs all field and grid validators, looks
' for an already processed lab test with the same surface barcode, then writes the record inside a
' SQL transaction. When no paddock section is chosen, it first creates a growing season (only if
' missing), a management zone and a paddock section. The parent record is committed and a fresh
' transaction opened before child sample rows are saved and stale children deleted, so the parent
' survives a later failure. m_lastError holds a numbered progress marker updated after each stage,
' so a failure message shows how far the save got.
Imports SoilMate.LabTest
Imports C1.Win.C1FlexGrid

Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every stage succeeds. Any False return leaves the reason in
    ''' m_lastError, and the Finally block rolls back whichever transaction is open at that moment.
    ''' </summary>
    Private Function saveDetail() As Boolean

        'Ensure combo_PaddockSection is populated
        txtPurchaseOrderNo.Focus()
        grid_Samples.Focus()

        'Local Vars
        Dim evaluation As Recommendation.Evaluation = Nothing

        'VALIDATES
        Dim invalid As Boolean = False
        ' Or, unlike OrElse, evaluates both sides, so every validator runs even after an earlier
        ' one fails, not just those before the first failure.
        invalid = invalid Or Not validateDescription()
        invalid = invalid Or Not validateBarcode()
        invalid = invalid Or Not validateFarmPaddock()
        invalid = invalid Or Not validateGrowingSeasonYear()
        invalid = invalid Or Not validateGrowingSeasonSeason()
        invalid = invalid Or Not validateSampleDepthFrom()
        invalid = invalid Or Not validateSampleDepthTo()
        invalid = invalid Or Not validatePurchaseOrder()
        invalid = invalid Or Not validateLaboratory()

        ' Product is checked on both grids: the single surface row and the deeper sample rows.
        invalid = invalid Or Not validateProduct(grid_SurfaceSample)
        invalid = invalid Or Not validateProduct(grid_Samples)

        ' checkEvaluations receives the running invalid flag, so it can tell whether earlier
        ' checks have already failed.
        invalid = invalid Or Not checkEvaluations(Me.grid_SurfaceSample, invalid)
        invalid = invalid Or Not checkEvaluations(Me.grid_Samples, invalid)

        invalid = invalid Or Not validatePUm1ManureRate()
        invalid = invalid Or Not validatePUm2ManureRate()
        invalid = invalid Or Not validatePUm3ManureRate()
        invalid = invalid Or Not validatePUm4ManureRate()

        invalid = invalid Or Not validateGPSCoordinate(text_LatitudeGPS)
        invalid = invalid Or Not validateGPSCoordinate(text_LongitudeGPS)

        ' The barcode check across the sample rows runs only when everything else passed and the
        ' first data row of the surface grid, Rows(1), has an evaluation selected.
        If Not invalid Then
            If getEvalIDFromRow(grid_SurfaceSample.Rows(1).Item("Evaluation")).HasValue Then
                invalid = invalid Or Not validateBarcodes(Me.grid_Samples)
            End If
        End If

        'Return if invalid
        If invalid = True Then
            m_lastError = "Validation errors"
            Return False
        End If

        'Initialise Error Log
        m_lastError = "[1] Validation completed."

        ' Set only when this record is not yet attached to a lab result and its surface barcode
        ' matches an existing lab test; that test is later repointed at the chosen paddock
        ' section.
        Dim matchedLabTest As Boolean = False
        Dim matchedLabTestID As Long

        If Not m_labTestPreloggedUtil.AttachedLabResult Then
            'Check if barcode exists from tests already processed
            Dim labTestID As Long
            Dim barcode As String = Nothing
            Dim myRow As Row = grid_SurfaceSample.Rows(grid_Samples.Rows.Fixed)

            ' labTestID and barcode are passed in unset and read only on a True result, when
            ' labTestID is taken as the matched test's ID.
            If m_labTestPreloggedUtil.matchBarcodeLabTest(myRow.Item("Barcode"), labTestID, barcode) = True Then
                matchedLabTest = True
                matchedLabTestID = labTestID
            End If
        End If

        m_lastError = "[2] Checking if matched barcode was found completed."

        Dim evalID As Integer? = Nothing
        Dim rowProduct As Row = grid_SurfaceSample.Rows(1)
        evalID = getEvalIDFromRow(rowProduct.Item("Evaluation"))

        ' NGrain and NCotton evaluations always match associated profiles; any other model does so
        ' only when the surface row has a barcode. This runs before any transaction is opened.
        If evalID.HasValue Then
            evaluation = New Recommendation.Evaluation(evalID.Value)
            If evaluation IsNot Nothing Then
                If evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                    saveDetailMatchAssociatedProfile(Me.grid_Samples)
                ElseIf evaluation.EvalModelExists(Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                    saveDetailMatchAssociatedProfile(Me.grid_Samples)
                Else
                    If rowProduct.Item("Barcode") <> "" Then
                        saveDetailMatchAssociatedProfile(Me.grid_Samples)
                    End If
                End If
            End If
        End If

        m_lastError = "[3] Associated test checking completed."

        Dim sqlError As String = vbNullString
        ' On failure the helper returns Nothing and leaves the reason in sqlError, which replaces
        ' the progress marker.
        Dim trn = SoilMate.Data.DataUtil.OpenTransaction(sqlError)
        If trn Is Nothing Then
            m_lastError = sqlError
            Return False
        End If

        m_lastError = "[4] SQL transaction creation completed."

        ' Read by the Finally block: it stays False on every early Return and on any exception, so
        ' those paths roll back.
        Dim commit As Boolean = False
        Try
            Dim PaddockSectionID As Long
            ' The paddock section ID comes from one of three sources: the attached record's
            ' section, the combo selection, or a section created here.
            If m_labTestPreloggedUtil.AttachedLabResult Then
                PaddockSectionID = m_paddockSection.ID
                ' A Return inside Try still runs Finally, which rolls back trn.
                If updateSoilTexture(PaddockSectionID, trn) = False Then
                    Return False
                End If
                m_lastError = "[5] Paddock section checked."
            Else
                If SoilMate.Data.DataUtil.validateCombo(Me.combo_PaddockSection, False) Then
                    PaddockSectionID = combo_PaddockSection.SelectedValue
                    If updateSoilTexture(PaddockSectionID, trn) = False Then
                        Return False
                    End If
                    m_lastError = "[6] Paddock section checked."
                Else
                    'Now to Create a New Sections and Update Soil  ...

                    'ADD Growing_Season FIRST if its not there
                    Dim seasonYear As New SoilMate.Data.SeasonYear
                    ' When the season and year already exist, nothing is added and seasonYear
                    ' keeps the found row, whose ID is used for the zone below.
                    If seasonYear.getSeasonYear(m_year, m_seasonID) = False Then
                        seasonYear.loadDetail(SoilMate.Data.EditModes.Add, 0)
                        seasonYear.GrowingYear = m_year
                        seasonYear.SeasonID = m_seasonID
                        If seasonYear.updateDetail(trn) = False Then
                            m_lastError = "Error adding Growing Season  - " & seasonYear.LastError
                            Return False
                        End If
                        m_lastError = "[7] Growing season checked."
                    End If

                    'ADD Management Zone
                    Dim zone As New SoilMate.Data.ManagementZone(SoilMate.Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, seasonYear.ID, m_paddock.ID)
                    'Initetialise Zone
                    zone.loadDetail(SoilMate.Data.EditModes.Add, 0)
                    ' For a paddock named North the zone becomes "All of North"; the section below
                    ' gets the same name.
                    zone.ManagementZoneName = "All of " & m_paddock.PaddockName
                    If zone.updateDetail(trn) = False Then
                        m_lastError = "Error adding Management Zone  - " & zone.LastError
                        Return False
                    End If
                    m_lastError = "[8] Management Zone checked."

                    'ADD Paddock Section
                    Dim paddockSection As New SoilMate.Data.PaddockSection(SoilMate.Data.PaddockSection.KeyCols.ManagementZoneID, zone.ID)
                    'Initetialise Section
                    paddockSection.loadDetail(SoilMate.Data.EditModes.Add, 0)
                    paddockSection.PaddockSectionName = "All of " & m_paddock.PaddockName
                    paddockSection.CropID = 1
                    paddockSection.SoilTextureID = combo_SoilTexture.SelectedValue

                    If paddockSection.updateDetail(trn) = False Then
                        m_lastError = "Error adding Paddock Section  - " & paddockSection.LastError
                        Return False
                    End If
                    m_lastError = "[9] Paddock Section checked."

                    ' The new section's ID is read after updateDetail has run inside trn.
                    PaddockSectionID = paddockSection.ID
                End If
            End If

            'Grid Variables
            Dim sampleDepthFrom As Nullable(Of Decimal) = Nothing
            Dim sampleDepthTo As Nullable(Of Decimal) = Nothing
            Dim bulkDensity As Nullable(Of Decimal) = Nothing

            'rows of grids
            Dim rowSurfaceSample As Row = grid_SurfaceSample.Rows(grid_SurfaceSample.Rows.Fixed)

            'Update the Laboratory test
            m_labTestPreloggedUtil.LabTestPrelogged.Description = text_Description.Text
            ' The surface grid's first non-fixed row supplies the parent record's barcode,
            ' evaluation, depths, bulk density and product.
            m_labTestPreloggedUtil.LabTestPrelogged.Barcode = rowSurfaceSample.Item("Barcode")

            evalID = getEvalIDFromRow(rowSurfaceSample.Item("Evaluation"))
            If evalID.HasValue Then
                evaluation = New Recommendation.Evaluation(evalID.Value)

                ' m_evaluation is loaded in edit mode so its ID can be stored on the record
                ' further down.
                m_evaluation = New Data.Evaluation
                m_evaluation.loadDetail(SoilMate.Data.EditModes.Edit, evalID.Value)
            End If
            m_lastError = "[10] Evaluation checked."

            'get the depths and bulk density from grid
            sampleDepthFrom = rowSurfaceSample.Item("SampleDepthFrom")
            sampleDepthTo = rowSurfaceSample.Item("SampleDepthTo")
            bulkDensity = rowSurfaceSample.Item("BulkDensity")
            m_lastError = "[11] Depths and bulk density checked."

            m_labTestPreloggedUtil.LabTestPrelogged.LabID = SoilMate.Data.DataUtil.convToNullableInteger(SoilMate.Data.DataUtil.comboValue(cboLaboratory))
            m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID = getProductID(rowSurfaceSample.Item("Product"))
            m_labTestPreloggedUtil.LabTestPrelogged.PurchaseOrderNo = txtPurchaseOrderNo.Text
            m_lastError = "[12] Laboratory, product and PO checked."

            m_labTestPreloggedUtil.LabTestPrelogged.CropInfo = txtCropInfo.Text
            m_labTestPreloggedUtil.LabTestPrelogged.PaddockSectionID = PaddockSectionID
            ' Without a match the existing LabTestID is kept rather than cleared.
            If matchedLabTest = True Then
                m_labTestPreloggedUtil.LabTestPrelogged.LabTestID = matchedLabTestID
            End If
            m_lastError = "[13] Matching lab test checked."

            'Update Latitude and Longitude on Soil-Specific Lab Test entry
            Try
                Dim Northing As String = ""
                Dim Easting As String = ""
                Dim Zone As String = ""

                ' The zone is sent to the converter only when the easting/northing box is both
                ' visible and enabled and not empty.
                If text_EastingNorthingZone.Visible = True And text_EastingNorthingZone.Enabled = True Then
                    If Not text_EastingNorthingZone.Text = "" Then
                        Zone = text_EastingNorthingZone.Text
                    End If
                End If

                ' Converts the decimal-degree text using the chosen datum and grid, returning
                ' Northing and Easting as strings.
                GPSHelper.getGPSValues(text_LatitudeGPS.Text, text_LongitudeGPS.Text, m_GPSDatumItem.Datum, _
                              m_GPSGridItem.Grid, GPSHelper.GPSFormats.DecimalDegrees, Northing, Easting, Zone)


                ' Rounded to 8 places, so -27.123456789 is stored as -27.12345679. CDec throws on
                ' empty or non-numeric text, which sends control to the Catch below.
                m_labTestPreloggedUtil.LabTestPrelogged.LatitudeGPS = Data.DataUtil.convNullableDouble(Math.Round(CDec(Northing), 8))
                m_labTestPreloggedUtil.LabTestPrelogged.LongitudeGPS = Data.DataUtil.convNullableDouble(Math.Round(CDec(Easting), 8))

                Dim labTestID As Integer? = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID
                If labTestID.HasValue Then

                    ' When the record is already linked to a LabTest, its coordinates are copied
                    ' there through _smDB rather than through trn.
                    Dim modifiedLabTest As Linq.LabTest = (From x As Linq.LabTest In _smDB.LabTests _
                                                                      Where x.LabTestID = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID Select x).FirstOrDefault()

                    If modifiedLabTest IsNot Nothing Then
                        modifiedLabTest.LatitudeGPS = m_labTestPreloggedUtil.LabTestPrelogged.LatitudeGPS
                        modifiedLabTest.LongitudeGPS = m_labTestPreloggedUtil.LabTestPrelogged.LongitudeGPS
                        _smDB.SubmitChanges()
                    End If
                End If

                m_lastError = "[14] GPS coordinates checked."
            Catch ex As Exception
                ' If conversion or that update fails, the coordinates fall back to m_latitudeGPS
                ' and m_longitudeGPS and the save carries on.
                m_labTestPreloggedUtil.LabTestPrelogged.LatitudeGPS = m_latitudeGPS
                m_labTestPreloggedUtil.LabTestPrelogged.LongitudeGPS = m_longitudeGPS
                m_lastError = "[15] GPS coordinates checked."
            End Try

            Dim updateSP As Boolean = False

            m_labTestPreloggedUtil.LabTestPrelogged.SampleDate = modMain.GetControlDate(date_SampleDateTime)
            m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom = Data.DataUtil.convNullableDecimal(sampleDepthFrom)
            m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo = Data.DataUtil.convNullableDecimal(sampleDepthTo)
            m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity = Data.DataUtil.convNullableDecimal(bulkDensity)
            m_lastError = "[16] Depths and Bulk Density checked."

            ' NGrain, NCotton and Sugarcane evaluations keep their crop fields. Any other model
            ' clears planting and harvest dates, target yield and protein, and the cotton and
            ' location fields. No evaluation clears EvaluationID.
            If evaluation Is Nothing Then
                m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID = Nothing
            Else
                m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID = m_evaluation.ID

                If evaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                    updateSP = True
                ElseIf evaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_Sugarcane) Then
                Else
                    If evaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                        updateSP = True
                    Else
                        m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate = Nothing
                        m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate = Nothing

                        m_labTestPreloggedUtil.LabTestPrelogged.TargetYield = Nothing
                        m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein = Nothing

                        m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant = Nothing
                        m_labTestPreloggedUtil.LabTestPrelogged.CottonCropTypeID = Nothing


                        'New lables for cotton
                        m_labTestPreloggedUtil.LabTestPrelogged.CottonCompactionFactorID = Nothing
                        m_labTestPreloggedUtil.LabTestPrelogged.LocationID = Nothing
                        m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID = Nothing

                    End If
                End If
            End If
            m_lastError = "[17] Evaluation models checked."

            'Update the Laboratory Test DateModified using Now
            Dim saveDate As DateTime = Now
            ' The same saveDate is passed to the child save below, so the parent and its child
            ' rows carry one modified time.
            m_labTestPreloggedUtil.LabTestPrelogged.UpdateDateModified(saveDate)

            'Now to save the LabTestPrelogged
            If m_labTestPreloggedUtil.LabTestPrelogged.updateDetail(trn) = False Then
                m_lastError = "Error adding Primary Lab Test Pre-logged - " & m_labTestPreloggedUtil.LabTestPrelogged.LastError
                Return False
            End If
            m_lastError = "[18] Date modified updated."

            'Update the matching LabTest
            If matchedLabTest = True Then

                'Now to save the matching LabTest
                Dim labTest As New SoilMate.Data.LabTest(Data.LabTest.ResultSources.SoilMate)
                ' The matched test is loaded in edit mode so that only its PaddockSectionID
                ' changes.
                If labTest.loadDetail(SoilMate.Data.EditModes.Edit, matchedLabTestID) = False Then
                    m_lastError = "Error loading Primary Lab Test - " & labTest.LastError
                    Return False
                End If
                labTest.PaddockSectionID = PaddockSectionID

                If labTest.updateDetail(trn) = False Then
                    m_lastError = "Error updating Primary Lab Test - " & labTest.LastError
                    Return False
                End If
            End If
            m_lastError = "[19] Matching test, final check done."

            'commit & add a new transaction because it might not return to a previous screen
            'causing the system to freeze up
            Try
                ' Committing here makes the parent and matched test permanent. Later steps run in
                ' a new transaction, so a failure from here on rolls back only child and paddock
                ' work. If reopening fails, trn is Nothing and Finally skips it.
                trn.Commit()
                SoilMate.Data.DataUtil.CloseTransaction(trn)
                m_lastError = ""
                trn = SoilMate.Data.DataUtil.OpenTransaction(m_lastError)
                If trn Is Nothing Then
                    Return False
                End If
            Catch ex As Exception
                'something is wrong with current data
                'Return to previous screen
                trn.Rollback()
                ' trn is set to Nothing so the Finally block does not roll back or close it a
                ' second time.
                SoilMate.Data.DataUtil.CloseTransaction(trn)
                trn = Nothing
                Return False
            End Try

            'Save Child LabTestPrelogged from Surface & Grid
            Dim affectedRows As String = ""
            ' Writes the child rows from grid_Samples and returns their IDs as a comma list in
            ' affectedRows. The delete statements below use that list to keep those rows.
            If saveDetailAssociatedProfile(Me.grid_Samples, trn, PaddockSectionID, saveDate, affectedRows) = False Then
                Return False
            End If
            m_lastError = "[20] Associated samples checked."
            'Delete any deleted Associated Profiles - SURFACE CHILD
            Try
                Dim sqlCommand As String
                ' Recommendation rows go before the LabTestPrelogged rows they point at. The
                ' subquery covers every child of this parent.
                sqlCommand = "DELETE FROM RecommendationSoilMate WHERE LabTestPreLoggedID IN (Select LabTestPreloggedID From LabTestPrelogged Where ParentLabTestPreloggedID = " & m_labTestPreloggedUtil.LabTestPrelogged.ID & ") "
                ' With affectedRows "12,15", recommendations are removed only for children other
                ' than 12 and 15. With an empty list, every child's recommendations are removed.
                If affectedRows.Length > 0 Then
                    sqlCommand = sqlCommand & " AND LabTestPreloggedID NOT IN (" & affectedRows & ")"
                End If
                If m_dataUtil.ExecuteNonQuery(sqlCommand, trn) = False Then
                    m_lastError = "Delete Associated Error:" & m_dataUtil.LastError
                    Return False
                End If

                ' Same filter as above, so a child survives only if the grid save just wrote it.
                sqlCommand = "DELETE FROM LabTestPrelogged WHERE ParentLabTestPreloggedID = " & m_labTestPreloggedUtil.LabTestPrelogged.ID
                If affectedRows.Length > 0 Then
                    sqlCommand = sqlCommand & " AND LabTestPreloggedID NOT IN (" & affectedRows & ")"
                End If
                If m_dataUtil.ExecuteNonQuery(sqlCommand, trn) = False Then
                    m_lastError = "Delete Associated Error:" & m_dataUtil.LastError
                    Return False
                End If

            Catch ex As Exception
                m_lastError = "Delete Associated Error:" & ex.Message
                Return False
            End Try
            m_lastError = "[21] Orphaned associated samples checked."

            'Save the last used settings
            m_labTestPreloggedUtil.SaveSettings(Me.m_seasonID, Me.m_year, m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo)
            m_lastError = "[22] Last settings saved."

            'Update any additional Associated Paddocks
            If Not evaluation Is Nothing Then
                ' Linked paddocks are synced only for Sugarcane evaluations; other models leave
                ' existing links untouched.
                If evaluation.EvalModelExists(SoilMate.Recommendation.EvalModels.SoilMate_Sugarcane) Then
                    ' The links are written on trn's connection, so they commit or roll back with it.
                    Dim linkDB As New System.Data.Linq.DataContext(trn.Connection)
                    linkDB.Transaction = trn

                    'Firstly, DELETE any removed associated paddocks
                    Dim delPaddocksSQLLinq = (From x In linkDB.GetTable(Of Linq.LabTestPreloggedPaddock)() _
                                     Where (x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID And _
                                     Not m_labTestPreloggedUtil.LabTestPrelogged.AssociatedPaddocks.Contains(x.PaddockID)) Select x)

                    linkDB.GetTable(Of Linq.LabTestPreloggedPaddock)().DeleteAllOnSubmit(Of Linq.LabTestPreloggedPaddock)(delPaddocksSQLLinq)
                    linkDB.SubmitChanges()

                    'Secondly, Update/Insert the newly associated ones
                    For Each idx_x1 As Integer In m_labTestPreloggedUtil.LabTestPrelogged.AssociatedPaddocks
                        Dim linqPaddock As Linq.LabTestPreloggedPaddock = (From x In linkDB.GetTable(Of Linq.LabTestPreloggedPaddock)() _
                                    Where (x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID And _
                                    x.PaddockID = idx_x1) Select x).FirstOrDefault()

                        If linqPaddock Is Nothing Then
                            Dim newPaddockSC As New Linq.LabTestPreloggedPaddock
                            With newPaddockSC
                                .LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                                .PaddockID = idx_x1
                            End With
                            linkDB.GetTable(Of Linq.LabTestPreloggedPaddock)().InsertOnSubmit(newPaddockSC)
                            linkDB.SubmitChanges()
                        End If
                    Next
                End If
            End If
            m_lastError = "[23] Evaluation model details saved."

            'All done - commit!
            commit = True
            Return True

        Catch ex As Exception
            ' Appended to the last progress marker, so the message reads like "[12] ... - Error
            ' during update: ...".
            m_lastError &= " - Error during update: " & ex.Message
            Return False
        Finally
            ' After the mid-way commit, trn here is the second transaction, so only work done
            ' after that point is committed or rolled back.
            If trn IsNot Nothing Then
                If commit Then
                    trn.Commit()
                Else
                    trn.Rollback()
                End If
                SoilMate.Data.DataUtil.CloseTransaction(trn)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Loads the section in edit mode by ID, sets its soil texture from combo_SoilTexture and saves
    ''' it in the caller's transaction. It returns False, with the reason in m_lastError, only if
    ''' the save fails.
    ''' </summary>
    Private Function updateSoilTexture(PaddockSectionID As Integer, trn As System.Data.SqlClient.SqlTransaction) As Boolean
        Dim paddockSection As New Data.PaddockSection()
        paddockSection.loadDetail(SoilMate.Data.EditModes.Edit, PaddockSectionID)
        paddockSection.SoilTextureID = combo_SoilTexture.SelectedValue
        If paddockSection.updateDetail(trn) = False Then
            m_lastError = "Error updating Paddock Section  - " & paddockSection.LastError
            Return False
        End If
        Return True
    End Function


End Class
