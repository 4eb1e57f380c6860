' Saves a grid of pre-logged soil samples as LabTestPrelogged records (prelog type 3) and
' validates the form's header fields before any save. saveDetail_old runs the validators first,
' then walks each data row of grdSamples and either inserts a new record or updates the existing
' one through the _smDB data context, keeping any matched LabTest in step with the row's GPS and
' paddock section. All rows share one batch ID, taken from the header or from the first inserted
' row. The validators flag problems on error_Detail and return Boolean, while the save reports
' failure through m_lastError and a False result.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports SoilMate.Data
Imports System.Data.OleDb


Partial Public Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

#Region "Old save routine"
    Private Function saveDetail_old() As Boolean

        txtPurchaseOrderNo.Focus()
        grdSamples.Focus()

        ' disallow saving of duplicate barcodes for pre logging
        Dim validatesOK As Boolean = False
        ' The flag is True when at least one validator failed. VB's Or does not short-circuit, so
        ' all five validators run and each sets or clears its own error icon, even after an
        ' earlier one has failed.
        validatesOK = validatesOK Or Not validateDescription()
        validatesOK = validatesOK Or Not validatePurchaseOrder()
        validatesOK = validatesOK Or Not validateLaboratory()
        validatesOK = validatesOK Or Not validateSampleCells()
        validatesOK = validatesOK Or Not validateDuplicateBarcodes()

        If validatesOK Then
            ' validation error(s)
            m_lastError = "Validation errors"
            Return False
        End If

        Dim matchBarcode As Boolean = False
        ' Rows below this index are header rows. Only rows from this index onward hold samples.
        Dim startFixedRow As Integer = Me.grdSamples.Rows.Fixed
        Dim labTestID As Long
        Dim barcodeLabTestID As Long?
        Dim errorString As String = Nothing
        Dim tmpEvalID As Integer? = Nothing

        ' set up lab test prelogged batch
        Dim labTestPrelogged As New SoilMate.LabTest.LabTestPreloggedUtil
        Dim labTestPreloggedBatchID As Integer? = Nothing
        ' When the header is new there is no batch ID yet. The first inserted row supplies it (see
        ' the SubmitChanges pair further down), and every later row in the loop reuses it.
        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add Then
            ' wait for first pre logger save

        Else
            labTestPreloggedBatchID = m_labTestPreloggedUtil.LabTestPrelogged.ID
        End If

        Try
            ' add new rows
            For Each row As C1.Win.C1FlexGrid.Row In Me.grdSamples.Rows
                ' any work to do
                If row.Index >= startFixedRow Then
                    ' check if user data exists for the row, if so load it in
                    Dim labDataChild As New SoilMate.LabTest.LabTestPreloggedChild
                    If row.UserData IsNot Nothing Then
                        ' A row without UserData gets a fresh, empty child. Its AttachedLabResult
                        ' is then not set, so the barcode is looked up below.
                        labDataChild = DirectCast(row.UserData, SoilMate.LabTest.LabTestPreloggedChild)
                    End If

                    ' attempt to match barcode for this row
                    If Not labDataChild.AttachedLabResult Then
                        ' The matched lab test ID comes back through labTestID. On no match,
                        ' barcodeLabTestID is reset to Nothing, so a previous row's match does not
                        ' carry over.
                        If m_labTestPreloggedUtil.matchBarcodeLabTest(CStr(row("Barcode")), labTestID, errorString) Then
                            matchBarcode = True
                            barcodeLabTestID = labTestID
                        Else
                            matchBarcode = False
                            barcodeLabTestID = Nothing
                        End If

                    Else
                        ' labTestID already exists
                        barcodeLabTestID = labDataChild.LabTestPrelogged.LabTestID
                    End If

                    ' try get/check evaluation
                    tmpEvalID = getEvalIDFromRow(CStr(row("Evaluation")))
                    ' A zero from getEvalIDFromRow means no evaluation and is stored as a null
                    ' EvaluationID. A Nothing value also fails this test and stays Nothing.
                    If tmpEvalID = 0 Then
                        tmpEvalID = Nothing
                    End If

                    ' The barcode alone decides between insert and update. The update branch then
                    ' finds its record by the ID on the row's attached child, not by barcode.
                    If Not prelogExists(CStr(row("barcode"))) Then
                        '
                        ' Add new rows
                        '
                        Dim newLabTestPrelogged As New SoilMate.Linq.LabTestPrelogged
                        With newLabTestPrelogged
                            ' With one fixed header row, the first sample row (index 1) gets
                            ' sequence 0, the next gets 1, and so on.
                            .Sequence = row.Index - 1
                            .Description = Me.text_Description.Text
                            .Barcode = CStr(row("barcode"))
                            .LabTestID = barcodeLabTestID
                            .PaddockSectionID = getPaddockSectionID(CStr(row("paddock")), CStr(row("farm")), CStr(row("growingSeason")), CStr(row("growingYear")))
                            .EvaluationID = tmpEvalID
                            ' DirectCast needs each cell to hold exactly the target type or
                            ' Nothing. Any other value throws, which ends the loop in the Catch
                            ' below.
                            .SampleDate = DirectCast(row("sampleDate"), Date?)
                            .SampleDepthFrom = DirectCast(row("depthFrom"), Decimal?)
                            .SampleDepthTo = DirectCast(row("depthTo"), Decimal?)
                            .TestTypeID = getProductID(CStr(row("product")))
                            .LabID = DataUtil.convNullableInteger(Me.cboLaboratory.SelectedValue)
                            .PurchaseOrderNo = Me.txtPurchaseOrderNo.Text
                            .CropInfo = Me.txtCropInfo.Text
                            .LatitudeGPS = DirectCast(row("latitude"), Double?)
                            .LongitudeGPS = DirectCast(row("longitude"), Double?)
                            .DateCreated = Now
                            .DateModified = Now
                            ' Type 3 is the same value validatePurchaseOrder passes to
                            ' poLoggedDiffType, so a PO number is tied to this prelog type.
                            .PreLogTypeID = 3
                            If labTestPreloggedBatchID IsNot Nothing Then
                                .LabTestPreloggedIDBatch = labTestPreloggedBatchID
                            End If
                        End With
                        _smDB.LabTestPreloggeds.InsertOnSubmit(newLabTestPrelogged)
                        ' Each row is committed on its own. If a later row throws, rows already
                        ' submitted stay saved.
                        _smDB.SubmitChanges()

                        ' The new row's ID is only known after the first SubmitChanges. It then
                        ' becomes the batch ID, is written back onto the row itself, and a second
                        ' submit stores it. Later rows pick it up at the IsNot Nothing check
                        ' above.
                        If labTestPreloggedBatchID Is Nothing Then
                            labTestPreloggedBatchID = newLabTestPrelogged.LabTestPreloggedID
                            newLabTestPrelogged.LabTestPreloggedIDBatch = labTestPreloggedBatchID
                            _smDB.SubmitChanges()
                        End If

                        ' update lab test gps and paddock section if lab test exists
                        If barcodeLabTestID IsNot Nothing Then
                            ' The lab test matched by barcode takes the row's latitude, longitude
                            ' and the paddock section just resolved for the prelog.
                            Dim laboratoryTest = _smDB.LabTests.Where(Function(x) x.LabTestID = barcodeLabTestID).Select(Function(x) x).FirstOrDefault
                            If laboratoryTest IsNot Nothing Then
                                laboratoryTest.LatitudeGPS = DirectCast(row("latitude"), Double?)
                                laboratoryTest.LongitudeGPS = DirectCast(row("longitude"), Double?)
                                laboratoryTest.PaddockSectionID = newLabTestPrelogged.PaddockSectionID
                                _smDB.SubmitChanges()
                            End If
                        End If

                    Else
                        '
                        ' Update existing rows that have prelogs from the same batch
                        '
                        Dim existingPrelog = _smDB.LabTestPreloggeds.Where(Function(x) x.LabTestPreloggedID = labDataChild.LabTestPrelogged.ID).Select(Function(x) x).FirstOrDefault
                        ' If no record has the child's ID, the row is skipped without an error.
                        If existingPrelog IsNot Nothing Then
                            With existingPrelog
                                ' The update copies the same grid and header fields as the insert.
                                ' It leaves Sequence and DateCreated untouched.
                                .Description = Me.text_Description.Text
                                .Barcode = CStr(row("barcode"))
                                .LabTestID = barcodeLabTestID
                                .PaddockSectionID = getPaddockSectionID(CStr(row("paddock")), CStr(row("farm")), CStr(row("growingSeason")), CStr(row("growingYear")))
                                .EvaluationID = tmpEvalID
                                .SampleDate = DirectCast(row("sampleDate"), Date?)
                                .SampleDepthFrom = DirectCast(row("depthFrom"), Decimal?)
                                .SampleDepthTo = DirectCast(row("depthTo"), Decimal?)
                                .TestTypeID = getProductID(CStr(row("product")))
                                .LabID = DataUtil.convNullableInteger(Me.cboLaboratory.SelectedValue)
                                .PurchaseOrderNo = Me.txtPurchaseOrderNo.Text
                                .CropInfo = Me.txtCropInfo.Text
                                .DateModified = Now
                                .PreLogTypeID = 3
                                .LatitudeGPS = DirectCast(row("latitude"), Double?)
                                .LongitudeGPS = DirectCast(row("longitude"), Double?)

                                ' get over the metapad requirement check
                                .HarvestDate = m_labTestPreloggedUtil.LabTestPrelogged.HarvestDate
                                .PlantingDate = m_labTestPreloggedUtil.LabTestPrelogged.PlantingDate
                                .TargetYield = m_labTestPreloggedUtil.LabTestPrelogged.TargetYield
                                .TargetYieldHigh = m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh
                                .TargetYieldLow = m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow
                                .TargetProtein = m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein
                                .TargetProteinHigh = m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinHigh
                                .TargetProteinLow = m_labTestPreloggedUtil.LabTestPrelogged.TargetProteinLow

                                ' These header values are copied onto each updated row. The insert
                                ' branch above does not set them.
                                .LocationID = m_labTestPreloggedUtil.LabTestPrelogged.LocationID
                                .LocationSoilID = m_labTestPreloggedUtil.LabTestPrelogged.LocationSoilID
                                .InCropN = m_labTestPreloggedUtil.LabTestPrelogged.InCropN
                                .HarvestIndexAvg = m_labTestPreloggedUtil.LabTestPrelogged.HarvestIndexAvg
                                .ZaddocksDays = m_labTestPreloggedUtil.LabTestPrelogged.ZaddocksDays
                                .OverrideNTransferEfficiency = m_labTestPreloggedUtil.LabTestPrelogged.OverrideNTransferEfficiency

                                ' Cotton specifics
                                .Cotton_PreviousCrop_FactorID = m_labTestPreloggedUtil.LabTestPrelogged.Cotton_PreviousCrop_FactorID
                                .Cotton_ProductionTypeID = m_labTestPreloggedUtil.LabTestPrelogged.Cotton_ProductionTypeID
                                .Cotton_SoilStructure_FactorID = m_labTestPreloggedUtil.LabTestPrelogged.Cotton_SoilStructure_FactorID
                                .Cotton_SoilType_FactorID = m_labTestPreloggedUtil.LabTestPrelogged.Cotton_SoilType_FactorID
                                .CottonCompactionFactorID = m_labTestPreloggedUtil.LabTestPrelogged.CottonCompactionFactorID
                                .CottonCropTypeID = m_labTestPreloggedUtil.LabTestPrelogged.CottonCropTypeID
                                .CottonNAppliedPreplant = m_labTestPreloggedUtil.LabTestPrelogged.CottonNAppliedPreplant
                                .ClimateID = m_labTestPreloggedUtil.LabTestPrelogged.ClimateID
                                .Cotton_BuildUp_Period_K = m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_K
                                .Cotton_BuildUp_Period_P = m_labTestPreloggedUtil.LabTestPrelogged.Cotton_BuildUp_Period_P

                                ' Wb specifics
                                .AdjustedYieldPotential = m_labTestPreloggedUtil.LabTestPrelogged.AdjustedYieldPotential
                                .AvgBlockYield = m_labTestPreloggedUtil.LabTestPrelogged.AvgBlockYield
                                .DistrictID = m_labTestPreloggedUtil.LabTestPrelogged.DistrictID
                                .DistrictYieldPotential = m_labTestPreloggedUtil.LabTestPrelogged.DistrictYieldPotential

                                ' Sugar fields
                                .Sugar_CropClassID = m_labTestPreloggedUtil.LabTestPrelogged.CropClassID
                                .Sugar_DryMass_RateID = m_labTestPreloggedUtil.LabTestPrelogged.DryMassRateID
                                .Sugar_LegumeCropID = m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropID
                                .LegumeCropHarvested = m_labTestPreloggedUtil.LabTestPrelogged.LegumeCropHarvested
                                .Sugar_MillByProduct_AppRate = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductAppRate
                                .Sugar_MillByProductID = m_labTestPreloggedUtil.LabTestPrelogged.MillByProductID
                                .Sugar_PlantTypeID = m_labTestPreloggedUtil.LabTestPrelogged.PlantTypeID

                                ' General Irrigation/High capacity N advice fields
                                .Irrigation = m_labTestPreloggedUtil.LabTestPrelogged.Irrigation
                                .IrrigationVolume = m_labTestPreloggedUtil.LabTestPrelogged.IrrigationVolume
                                .NonTestedNitricK = m_labTestPreloggedUtil.LabTestPrelogged.NonTestedNitricK
                                .N_Estimate = m_labTestPreloggedUtil.LabTestPrelogged.N_Estimate
                                .N_Concentration = m_labTestPreloggedUtil.LabTestPrelogged.N_Concentration
                                .S_Estimate = m_labTestPreloggedUtil.LabTestPrelogged.S_Estimate
                                .S_Concentration = m_labTestPreloggedUtil.LabTestPrelogged.S_Concentration
                                .K_Estimate = m_labTestPreloggedUtil.LabTestPrelogged.K_Estimate
                                .K_Concentration = m_labTestPreloggedUtil.LabTestPrelogged.K_Concentration

                                ' add associated paddocks
                                For Each associatedPaddockID As Int32 In m_labTestPreloggedUtil.LabTestPrelogged.AssociatedPaddocks
                                  ' Checking PaddockID first means saving the same order again
                                  ' does not add a duplicate link.
                                  If Not .LabTestPreloggedPaddocks.Any(Function(p) p.PaddockID = associatedPaddockID) Then
                                    ' Each link not already on the row is added to its collection and is inserted
                                    ' by the SubmitChanges below. The link's LabTestPreloggedID is
                                    ' the header's ID, not this row's.
                                    Dim NewBlockPaddock As New Linq.LabTestPreloggedPaddock
                                    With NewBlockPaddock
                                        .LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                                        .PaddockID = associatedPaddockID
                                    End With
                                    .LabTestPreloggedPaddocks.Add(NewBlockPaddock)
                                  End If
                                Next

                                ' Rows saved before a batch existed are moved into the current
                                ' batch here.
                                If labTestPreloggedBatchID IsNot Nothing Then
                                    .LabTestPreloggedIDBatch = labTestPreloggedBatchID
                                End If
                            End With

                            _smDB.SubmitChanges()

                            ' update lab test gps and paddock section if lab test exists
                            If barcodeLabTestID IsNot Nothing Then
                                Dim laboratoryTest = _smDB.LabTests.Where(Function(x) x.LabTestID = barcodeLabTestID).Select(Function(x) x).FirstOrDefault
                                If laboratoryTest IsNot Nothing Then
                                    laboratoryTest.LatitudeGPS = DirectCast(row("latitude"), Double?)
                                    laboratoryTest.LongitudeGPS = DirectCast(row("longitude"), Double?)
                                    ' The paddock section comes from the record just updated, so
                                    ' the lab test matches the prelog row.
                                    laboratoryTest.PaddockSectionID = existingPrelog.PaddockSectionID
                                    _smDB.SubmitChanges()
                                End If
                            End If

                        End If

                    End If
                End If
            Next

            '
            ' Reload Existing
            '
            If m_labTestPreloggedUtil.LabTestPrelogged.ID = 0 Then
                ' The header is reloaded in Edit mode using the batch ID gathered in the loop. If
                ' no row was inserted and the batch ID is still Nothing, that Nothing is what gets
                ' passed.
                m_labTestPreloggedUtil.LabTestPrelogged.loadDetail(EditModes.Edit, labTestPreloggedBatchID)
            End If

            ' success
            Return True

        Catch ex As Exception
            ' Cast failures and database errors inside the loop both end up here. The caller sees
            ' False, and m_lastError holds the exception text.
            m_lastError = "Error saving this order : " & ex.Message
            Return False

        End Try

    End Function
#End Region

    ''' <summary>
    ''' Looks up the test type whose Code equals the grid's product text. An unknown or blank code
    ''' returns 0 rather than Nothing, so 0 is what reaches TestTypeID.
    ''' </summary>
    Private Function getProductID(ByVal product As String) As Integer

        Dim ProductID As Integer = 0
        Dim productTypeItem = _smDB.TestTypes.Where(Function(x) x.Code = product).Select(Function(x) x).FirstOrDefault
        If productTypeItem IsNot Nothing Then
            ProductID = productTypeItem.TestTypeID
        End If

        Return ProductID

    End Function

    Private Function getProductCode(ByVal ProductID As Integer?) As String
        Dim str As String = ""
        If ProductID IsNot Nothing Then
            ' Reverse of getProductID: it fetches the TestType row by its ID through m_dataUtil.
            Dim dt = m_dataUtil.getData("TestType", "TestTypeID", CLng(ProductID))
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    ' Column 1 of the first returned row is taken as the code, so this depends on
                    ' the column order getData returns. A Nothing ID or an empty result gives "".
                    str = dt.Rows(0).Item(1).ToString
                End If
            End If
        End If
        Return str

    End Function

    Private Sub showBarcodeMatch()
        ' The label is only written when a lab result is attached. Otherwise it keeps whatever
        ' text it already had.
        If Me.m_labTestPreloggedUtil.AttachedLabResult Then
            Me.label_BarcodeMatch.Text = "Attached"
        Else
        End If
    End Sub

    Private Sub showBarcodeMatchRow(ByVal Row As C1.Win.C1FlexGrid.Row)
        ' Rows with no child attached are left alone. The CType below assumes any UserData is a
        ' LabTestPreloggedChild.
        If Row.UserData Is Nothing Then Exit Sub

        If CType(Row.UserData, SoilMate.LabTest.LabTestPreloggedChild).AttachedLabResult Then
            ' do nothing
        Else
        End If

    End Sub

    Private Function getBarcodeMatch(ByVal Barcode As String) As String
        Dim labTestID As Long
        Dim errorString As String = Nothing
        ' A blank barcode skips the lookup entirely. The error text and ID from
        ' matchBarcodeLabTest are not used, only whether a match exists.
        If DataUtil.isBlank(Barcode) Then
            Return ""
        Else
            If Me.m_labTestPreloggedUtil.matchBarcodeLabTest(Barcode, labTestID, errorString) Then
                Return "Barcode match exists"
            Else
                Return ""

            End If
        End If
    End Function

#Region "Validation"
    Private Function validateDescription() As Boolean
        ' SetError with an empty string clears the icon, so a passing check removes an earlier
        ' error. The failure message adds m_dataUtil.lastError.
        If Not DataUtil.validateString(Me.text_Description.Text, False) Then
            Me.text_Description.SelectAll()
            Me.error_Detail.SetError(Me.text_Description, "A Description must be entered" & vbNewLine & m_dataUtil.lastError)
            Return False
        Else
            Me.error_Detail.SetError(Me.text_Description, "")
            Return True
        End If
    End Function

    Private Function validateBarcode() As Boolean

        Return True

    End Function

    Private Function validateFarmPaddock() As Boolean

        Return True

    End Function

    Private Function validatePurchaseOrder() As Boolean

        ' check user entered information
        If Not DataUtil.validateString(Me.txtPurchaseOrderNo.Text, False) Then
            Me.txtPurchaseOrderNo.SelectAll()
            Me.error_Detail.SetError(Me.txtPurchaseOrderNo, "A Purchase Order number must be entered." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If

        ' check length
        Me.txtPurchaseOrderNo.Text = DataUtil.stripInvalidCharacters(Me.txtPurchaseOrderNo.Text)
        If Me.txtPurchaseOrderNo.Text.Length > 20 Then
            Me.txtPurchaseOrderNo.SelectAll()
            Me.error_Detail.SetError(Me.txtPurchaseOrderNo, "A Purchase Order number be 20 or less characters only." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If

        ' check same po is not being used for different pre log types
        If m_labTestPreloggedUtil.LabTestPrelogged.poLoggedDiffType(Me.txtPurchaseOrderNo.Text, 3) Then
            Me.txtPurchaseOrderNo.SelectAll()
            Me.error_Detail.SetError(Me.txtPurchaseOrderNo, "PO number " & Me.txtPurchaseOrderNo.Text & " is pre-logged using a different method, please check or use another PO number." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If

        ' check if PO already exists for different lab
        If Not Me.m_labTestPreloggedUtil.LabTestPrelogged.isPONumberValid(Me.txtPurchaseOrderNo.Text, DirectCast(Me.cboLaboratory.SelectedValue, Integer?)) Then
            Me.txtPurchaseOrderNo.SelectAll()
            Me.error_Detail.SetError(Me.txtPurchaseOrderNo, "An order with this PO exists for another lab, please check." & vbNewLine & m_dataUtil.lastError)
            Return False
        End If

        Me.error_Detail.SetError(Me.txtPurchaseOrderNo, "")
        Return True

    End Function

    Private Function validateLaboratory() As Boolean
        ' When a lab result is already attached, the laboratory check is skipped and the icon is
        ' cleared.
        If Not Me.m_labTestPreloggedUtil.AttachedLabResult Then
            If Not DataUtil.validateCombo(Me.cboLaboratory, False) Then
                ' An error is shown only if validateCombo fails and the index is 0 or below, so
                ' index 0 is handled like no selection (-1).
                If Me.cboLaboratory.SelectedIndex <= 0 Then
                    Me.error_Detail.SetError(Me.cboLaboratory, "A Laboratory must be selected.")
                    Return False
                End If
            End If
        End If

        Me.error_Detail.SetError(Me.cboLaboratory, "")
        Return True

    End Function

    Private Function validateProduct(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim rowIndex As Integer
        Dim startFixedRow As Integer = myGrid.Rows.Fixed
        ' Each non-fixed row is checked in turn, and the first row with a barcode but no product
        ' stops the scan. Rows with an empty barcode are ignored.
        For rowIndex = startFixedRow To myGrid.Rows.Count - 1
            Dim row As C1.Win.C1FlexGrid.Row = myGrid.Rows(rowIndex)
            If row.Item("Barcode") <> "" Then
                If row.Item("Product") = "" Then
                    ' The message names the barcode so the row can be found. The icon is attached
                    ' to the whole grid, not to a single cell.
                    Me.error_Detail.SetError(myGrid, "A product must be selected for barcode " & row("Barcode") & ".")
                    Return False
                End If
            End If
        Next

        Me.error_Detail.SetError(myGrid, "")
        Return True
    End Function

    Private Function validateGrowingSeasonYear() As Boolean

        Return True

    End Function
#End Region

End Class 'frmDetailLabTestPrelogged3
