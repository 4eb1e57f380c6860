' Save helpers for a prelogged lab test order, working against both the LINQ context _smDB and the
' Data-layer objects that save inside a SQL transaction. saveDetail_old validates the form, then
' walks the sample grid. For each row it inserts or updates a LabTestPrelogged record, links the
' row to a lab test found by barcode, and copies GPS and paddock section onto that lab test. The
' first record inserted in a new order supplies the batch ID shared by the rest. For the
' associated profile grid, saveDetailMatchAssociatedProfile must run before
' saveDetailAssociatedProfile, because the second reads the MatchedLabTest flags the first sets.
' The product helpers convert between TestType codes and IDs, and failures are reported through
' m_lastError.
Imports SoilMate.LabTest
Imports SoilMate.Data
Imports System.Resources
Imports C1.Win.C1FlexGrid

Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

    'LINQ

    Private Function saveDetail_old() As Boolean

        ' Focus moves to another control and back to the grid so that a cell still being edited
        ' ends its edit before the row values are read.
        txtPurchaseOrderNo.Focus()
        grdSamples.Focus()

        'validate details
        Dim bHasErrors As Boolean = False
        Dim sb As String = ""

        ' Or, unlike OrElse, evaluates both sides, so every validator runs and shows its own
        ' errors even after an earlier one has failed.
        bHasErrors = (bHasErrors Or Not validateDescription())
        bHasErrors = (bHasErrors Or Not validatePurchaseOrder())
        bHasErrors = (bHasErrors Or Not validateLaboratory())
        bHasErrors = (bHasErrors Or Not validateSampleCells())
        bHasErrors = (bHasErrors Or Not validateDuplicateBarcodes())

        'Abort if validaton failure.
        If bHasErrors Then
            m_lastError = "Validation errors"
            ' Returning Nothing from a Boolean function yields False, so callers see the same
            ' result as a failed save.
            Return Nothing
        End If

        Dim bTestMatched As Boolean = False
        ' Rows below this index are fixed header rows and are skipped in the loop.
        Dim iCounter As Integer = grdSamples.Rows.Fixed
        Dim sWorkingTestCode As String = Nothing
        Dim iEvaluationID As Integer? = Nothing
        Dim preloggedUtil As New LabTest.LabTestPreloggedUtil
        ' In Add mode the batch ID stays Nothing until the first inserted record supplies one; in
        ' Edit mode it is the ID of the loaded order.
        Dim batchID As Integer? = Nothing
        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add Then
        Else
            batchID = m_labTestPreloggedUtil.LabTestPrelogged.ID
        End If
        Dim iLabTestID As Long?

        Try
            For Each row As C1.Win.C1FlexGrid.Row In grdSamples.Rows
                If row.Index >= iCounter Then

                    Dim LabTestPrelogged As LabTest.LabTestPreloggedChild

                    ' sb tracks the stage reached for the current barcode, so the Catch message
                    ' can say where the save failed.
                    sb = row("barcode") & " - [1] Preparing to save detail."
                    LabTestPrelogged = New LabTest.LabTestPreloggedChild
                    ' Rows that already hold a child object in UserData reuse it; other rows work
                    ' with a new, empty child.
                    If row.UserData IsNot Nothing Then
                        LabTestPrelogged = CType(row.UserData, LabTest.LabTestPreloggedChild)
                    End If
                    sb = row("barcode") & " - [2] Pre-logging data prepared."

                    'findMatchingLabTest - if not relogged
                    'mark record as existing lab test
                    'if already logged - mark record as existing lab test
                    Dim iMatchedLabTestID As Long

                    'check if record has associated lab result 
                    'associated lab resut gets its prelogging info from the result itself
                    If Not LabTestPrelogged.AttachedLabResult Then
                        ' A row with an attached lab result keeps the lab test ID on its own
                        ' prelogged record. Other rows look up a lab test by barcode, and
                        ' iLabTestID is cleared when none is found.
                        If m_labTestPreloggedUtil.matchBarcodeLabTest(row("Barcode"), iMatchedLabTestID, sWorkingTestCode) Then
                            bTestMatched = True
                            iLabTestID = iMatchedLabTestID
                        Else
                            bTestMatched = False
                            iLabTestID = Nothing
                        End If
                    Else
                        iLabTestID = LabTestPrelogged.LabTestPrelogged.LabTestID
                    End If


                    'save or update LabTestPRelogged record
                    sb = row("barcode") & " - [3] Checking ET detail."

                    iEvaluationID = getEvalIDFromRow(row("Evaluation"))
                    ' A zero evaluation ID is stored as Nothing rather than 0.
                    If iEvaluationID = 0 Then iEvaluationID = Nothing

                    ' If the barcode has no prelog yet, a new record is inserted; otherwise the
                    ' existing record referenced by the row's child object is updated.
                    If Not prelogExists(row("barcode")) Then
                        sb = row("barcode") & " - [4] Saving barcode detail."
                        Dim addLabTestPrelogged As New soilmate.linq.labTestPrelogged
                        With addLabTestPrelogged
                            ' With a single fixed row, the first data row (index 1) gets sequence
                            ' 0.
                            .Sequence = row.Index - 1
                            .Description = text_Description.Text
                            .Barcode = row("barcode")
                            .LabTestID = iLabTestID
                            ' The paddock section is resolved from the row's paddock, the current
                            ' farm and the row's growing season and year.
                            .PaddockSectionID = getPaddockSectionID(row("paddock"), m_farm.ID, row("growingSeason"), row("growingYear"))
                            .EvaluationID = iEvaluationID
                            .SampleDate = row("sampleDate")
                            .SampleDepthFrom = row("depthFrom")
                            .SampleDepthTo = row("depthTo")
                            .TestTypeID = getProductID(row("product"))
                            .LabID = DataUtil.convNullableInteger(cboLaboratory.SelectedValue)
                            .PurchaseOrderNo = txtPurchaseOrderNo.Text
                            .CropInfo = txtCropInfo.Text
                            .LatitudeGPS = row("latitude")
                            .LongitudeGPS = row("longitude")
                            .DateCreated = Now
                            .DateModified = Now
                            .PreLogTypeID = 1

                            If batchID IsNot Nothing Then
                                .LabTestPreloggedIDBatch = batchID
                            End If

                        End With
                        _smDB.LabTestPreloggeds.InsertOnSubmit(addLabTestPrelogged)
                        ' Submitting here makes the database assign LabTestPreloggedID, which the
                        ' batch step below needs.
                        _smDB.SubmitChanges()

                        sb = row("barcode") & " - [5] Identifying pre-logging batch."
                        ' The first insert in a new order points its batch link at itself. For
                        ' example, if it gets ID 500, this record and every later row are saved
                        ' with batch 500. The second SubmitChanges persists that self-reference.
                        If batchID Is Nothing Then
                            batchID = addLabTestPrelogged.LabTestPreloggedID
                            addLabTestPrelogged.LabTestPreloggedIDBatch = batchID
                            _smDB.SubmitChanges()
                        End If

                        'update the local labtestprelogged with data
                        sb = row("barcode") & " - [6] Checking matched lab test result."

                        ' The form-level prelogged object is reloaded from each inserted record,
                        ' so after the loop it reflects the last one inserted.
                        m_labTestPreloggedUtil.LabTestPrelogged.loadDetail(EditModes.Edit, addLabTestPrelogged.LabTestPreloggedID)
                        'update matching labtest
                        If iLabTestID IsNot Nothing Then
                            Dim addLabTest As Linq.LabTest
                            addLabTest = (From x As Linq.LabTest In _smDB.LabTests
                                         Where
                                             x.LabTestID = iLabTestID
                                         Select x
                                        ).FirstOrDefault
                            If addLabTest IsNot Nothing Then

                                addLabTest.LatitudeGPS = row("latitude")
                                addLabTest.LongitudeGPS = row("longitude")
                                addLabTest.PaddockSectionID = addLabTestPrelogged.PaddockSectionID
                                _smDB.SubmitChanges()
                            End If
                        End If

                        sb = row("barcode") & " - [7] Checking for matching lab test completed."
                    Else
                        ' Transfer details from the current row to the row's existing aassociated LabTestPrelogged object.
                        sb = row("barcode") & " - [8] Attempting to save prelogging details."
                        Dim lab As Linq.LabTestPrelogged
                        ' The existing record is found through the ID held by the row's child
                        ' object; if no record is found, the row is left unchanged.
                        lab = (From x As Linq.LabTestPrelogged In _smDB.LabTestPreloggeds
                               Where x.LabTestPreloggedID = LabTestPrelogged.LabTestPrelogged.ID
                               Select x
                              ).FirstOrDefault

                        If lab IsNot Nothing Then

                            With lab
                                .Description = text_Description.Text
                                .Barcode = row("barcode")
                                ' The lab test link is overwritten on every save, so a row whose
                                ' barcode no longer matches has its link cleared.
                                .LabTestID = iLabTestID
                                .PaddockSectionID = getPaddockSectionID(row("paddock"), m_farm.ID, row("growingSeason"), row("growingYear"))
                                .EvaluationID = iEvaluationID
                                .SampleDate = row("sampleDate")
                                .SampleDepthFrom = row("depthFrom")
                                .SampleDepthTo = row("depthTo")
                                .TestTypeID = getProductID(row("product"))
                                .LabID = DataUtil.convNullableInteger(cboLaboratory.SelectedValue)
                                .PurchaseOrderNo = txtPurchaseOrderNo.Text
                                .CropInfo = txtCropInfo.Text
                                .DateModified = Now
                                .PreLogTypeID = 1
                                .LatitudeGPS = row("latitude")
                                .LongitudeGPS = row("longitude")

                                ' The batch link is only changed when a batch ID is known, so in
                                ' Add mode, rows updated before the first insert keep their
                                ' current link.
                                If batchID IsNot Nothing Then
                                    .LabTestPreloggedIDBatch = batchID
                                End If
                            End With

                            'update record
                            _smDB.SubmitChanges()

                            sb = row("barcode") & " - [9] Checking matching lab test."

                            'update matching labtest
                            If iLabTestID IsNot Nothing Then
                                Dim addLabTest As Linq.LabTest
                                addLabTest = (From x As Linq.LabTest In _smDB.LabTests
                                             Where
                                                 x.LabTestID = iLabTestID
                                             Select x
                                            ).FirstOrDefault
                                If addLabTest IsNot Nothing Then

                                    addLabTest.LatitudeGPS = row("latitude")
                                    addLabTest.LongitudeGPS = row("longitude")
                                    ' The paddock section copied to the lab test is the one just
                                    ' written to the updated prelog.
                                    addLabTest.PaddockSectionID = lab.PaddockSectionID
                                    _smDB.SubmitChanges()

                                End If
                            End If

                            sb = row("barcode") & " - [10] Checking matching lab test completed."

                        End If
                    End If

                End If

            Next

            ' A form-level record that still has ID 0 is loaded from the batch ID gathered in the
            ' loop.
            If m_labTestPreloggedUtil.LabTestPrelogged.ID = 0 Then
                m_labTestPreloggedUtil.LabTestPrelogged.loadDetail(EditModes.Edit, batchID.Value)
            End If

            sb = " - [11] Save detail completed."

            Return True

        Catch ex As Exception
            ' Produces messages such as "Error saving this order : ABC1 - [4] Saving barcode
            ' detail. - " followed by the exception text.
            m_lastError = "Error saving this order : " + sb + " - " + ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reloads the paddock section by ID and saves it again within the caller's transaction,
    ''' copying the section's LastError into m_lastError on failure.
    ''' </summary>
    Private Function updateSoilTexture(ByVal PaddockSectionID As Integer, ByVal trn As SqlClient.SqlTransaction) As Boolean
        Dim ps As New Data.PaddockSection
        ps.loadDetail(Data.EditModes.Edit, PaddockSectionID)
        If Not ps.updateDetail(trn) Then
            m_lastError = "Error updating Paddock Section  - " + ps.LastError
            Return False
        End If
        Return True
    End Function

    Private Sub saveDetaiLocation(ByVal LabTestPrelogged As Data.LabTestPrelogged)

        ' Both location IDs are set to Nothing and then assigned, so this clears the prelog's
        ' location and location soil links.
        Dim lookUpLocationID As New Integer?
        lookUpLocationID = Nothing

        Dim lookUpLocationSoilID As New Integer?
        lookUpLocationSoilID = Nothing

        LabTestPrelogged.LocationID = lookUpLocationID
        LabTestPrelogged.LocationSoilID = lookUpLocationSoilID


    End Sub

    Private Sub saveDetailMatchAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Matching only runs when the grid has more than two rows in total, fixed rows included.
        If grid_AssociatedProfile.Rows.Count > 2 Then
            For iAddRow As Integer = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
                Dim row As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(iAddRow)
                ' Rows with an empty barcode are skipped.
                If row("BarCode") <> "" Then
                    'Get/Set working LabTestprelogged
                    Dim LabTestPrelogged As LabTestPreloggedChild
                    LabTestPrelogged = CType(row.UserData, LabTestPreloggedChild)

                    If LabTestPrelogged IsNot Nothing Then

                        'Match labtest
                        LabTestPrelogged.MatchedLabTest = False
                        ' MatchedLabTest is reset first, so a row that matched on an earlier pass
                        ' loses the match if its barcode no longer finds a lab test. Rows with an
                        ' attached lab result are never matched.
                        If Not LabTestPrelogged.AttachedLabResult Then
                            Dim sBarcode As String = row("BarCode")
                            If Not DataUtil.isBlank(sBarcode) Then
                                Dim iMatchedLabTestID As Long
                                Dim sWorkingTestCode As String = Nothing
                                If m_labTestPreloggedUtil.matchBarcodeLabTest(sBarcode, iMatchedLabTestID, sWorkingTestCode) Then
                                    LabTestPrelogged.MatchedLabTest = True
                                    LabTestPrelogged.MatchedLabTestID = iMatchedLabTestID
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Saves each associated profile row as a child of the current order within the transaction. It
    ''' stops at the first failing row with m_lastError set, and returns the saved IDs through
    ''' currentIDs.
    ''' </summary>
    Private Function saveDetailAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid, ByVal trn As SqlClient.SqlTransaction, ByVal PaddockSectionID As Long, _
                ByVal dateModified As Date, ByRef currentIDs As String) As Boolean
        'save the associated profile details

        Dim delimit As String = ""

        For iRow As Integer = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
            Dim row As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(iRow)
            Dim l As LabTestPreloggedChild = CType(row.UserData, LabTestPreloggedChild)
            If Not DataUtil.isBlank(row("BarCode")) Then

                'by now, the user data for each row should be populated

                'just make sure the user data elemetent contains a valid labtestprelogged
                If l.LabTestPrelogged.EditMode <> EditModes.Edit Then
                    ' A child whose object is not in Edit mode is reset to a new record with ID 0
                    ' before its fields are filled in.
                    l.LabTestPrelogged.loadDetail(Data.EditModes.Add, 0)
                End If

                l.LabTestPrelogged.ParentLabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                ' Here the sequence is the grid row index itself, not index - 1 as in
                ' saveDetail_old.
                l.LabTestPrelogged.Sequence = iRow
                l.LabTestPrelogged.Description = m_labTestPreloggedUtil.LabTestPrelogged.Description
                l.LabTestPrelogged.Barcode = row("BarCode")

                'set the labtestprelogged.paddockSectionID
                'if reading has been entered against it
                If l.AttachedLabResult Then
                    l.LabTestPrelogged.PaddockSectionID = Nothing
                Else
                    If l.MatchedLabTest Then
                        l.LabTestPrelogged.PaddockSectionID = Nothing
                        l.LabTestPrelogged.LabTestID = l.MatchedLabTestID
                    Else
                        l.LabTestPrelogged.PaddockSectionID = PaddockSectionID
                        l.LabTestPrelogged.LabTestID = Nothing
                    End If
                End If
                'set the prelogging associated details
                l.LabTestPrelogged.SampleDepthFrom = DataUtil.convNullableDecimal(row("SampleDepthFrom"))
                l.LabTestPrelogged.SampleDepthTo = DataUtil.convNullableDecimal(row("SampleDepthTo"))
                l.LabTestPrelogged.BulkDensity = DataUtil.convNullableDecimal(row("BulkDensity"))

                l.LabTestPrelogged.PurchaseOrderNo = txtPurchaseOrderNo.Text
                l.LabTestPrelogged.LabID = DataUtil.convNullableInteger(cboLaboratory.SelectedValue)

                ' A product is required, and a missing one stops the whole save with the row
                ' number, e.g. "Associated Error (3): No product specified."
                If row("Product") IsNot Nothing AndAlso row("Product").ToString <> "" Then
                    l.LabTestPrelogged.TestTypeID = getProductID(row("Product"))
                    m_lastError = ""
                Else
                    m_lastError = "Associated Error (" + CStr(iRow) + "): No product specified."
                    Return False
                End If

                ' The evaluation is only overwritten when the cell holds a non-empty value, so
                ' clearing the cell keeps the previous evaluation.
                If row("Evaluation") IsNot Nothing Then
                    If row("Evaluation").ToString <> "" Then
                        l.LabTestPrelogged.EvaluationID = getEvalIDFromRow(row("Evaluation"))
                    End If
                End If

                ' The caller's dateModified is used for every row, so all children saved together
                ' share one timestamp.
                l.LabTestPrelogged.UpdateDateModified(dateModified)

                If Not l.LabTestPrelogged.updateDetail(trn) Then
                    m_lastError = "Associated Error (" + CStr(iRow) + "):" + l.LabTestPrelogged.LastError
                    Return False
                End If

                ' Builds a comma-separated list of saved IDs, e.g. "12,13,14"; delimit is empty
                ' only before the first ID.
                currentIDs &= delimit & l.LabTestPrelogged.ID
                delimit = ","

                'update matching labtest
                If l.MatchedLabTest Then

                    ' The matched lab test is loaded and given this profile's paddock section in
                    ' the same transaction, which is why the prelog's own paddock section was
                    ' cleared above.
                    Dim loc As New Data.LabTest(Data.LabTest.ResultSources.SoilMate)
                    If Not loc.loadDetail(EditModes.Edit, l.MatchedLabTestID) Then
                        m_lastError = "Error loading associated (" + CStr(iRow) + ") Lab Test - " + loc.LastError
                        Return False
                    End If
                    loc.PaddockSectionID = PaddockSectionID
                    If Not loc.updateDetail(trn) Then
                        m_lastError = "Error updating Associated Lab Test - " + loc.LastError
                        Return False
                    End If

                End If
            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Returns the appropriate product id based on a product string.
    ''' </summary>
    Private Function getProductID(ByVal product As String) As Integer
        Dim code As String = product
        ' A new Integer starts at 0, so 0 is returned when no TestType has the given code.
        Dim id As New Integer

        Dim singleTestType As Linq.TestType

        singleTestType = (From x As Linq.TestType In _smDB.TestTypes
                          Where x.Code = code
                          Select x
                         ).FirstOrDefault

        If singleTestType IsNot Nothing Then
            id = singleTestType.TestTypeID
        End If

        Return id

    End Function

    Private Function getProductCode(ByVal ProductID As Integer?) As String

        Dim EvalCode As String = ""
        If ProductID.HasValue Then
            ' The code is read from column index 1 of the first matching TestType row. An empty
            ' string is returned when ProductID is Nothing or no row matches.
            Dim dt As DataTable = m_dataUtil.getData("TestType", "TestTypeID", CLng(ProductID))
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    EvalCode = dt.Rows(0)(1).ToString
                End If
            End If
        End If
        Return EvalCode

    End Function

    Private Sub setSelectedProduct(ByVal productID As Integer, ByVal Row As C1.Win.C1FlexGrid.Row)
        Dim EvalCode As String = ""
        Dim dtEval As New DataTable
        ' The product ID is translated to its code, and that code selects the combo list for this
        ' row's product cell.
        dtEval = m_dataUtil.getData("TestType", "TestTypeID", CLng(productID))
        If dtEval IsNot Nothing AndAlso dtEval.Rows.Count > 0 Then
            EvalCode = dtEval.Rows(0)(1).ToString
        End If

        ' StyleNew gives this one cell its own style, so other rows keep their product lists.
        grdSamples.GetCellRange(Row.Index, grdSamples.Cols("product").Index).StyleNew.ComboList = listAssociatedProducts(EvalCode)

    End Sub


End Class
