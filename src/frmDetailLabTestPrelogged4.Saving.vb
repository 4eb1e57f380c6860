' Copies the rows of a purchase order into prelogged lab test records, updates a paddock section,
' clears location fields, and matches barcodes in a profile grid against lab tests. saveDetail
' validates the order, then upserts one prelogged record per order item by barcode through the
' _smDB data context, submitting after each item. Once every item is stored, a second pass links
' child records to their parent records by barcode. Progress and failures are reported through
' m_lastError, and save errors are also shown to the user. The other routines take their inputs as
' arguments and touch only those objects, m_lastError and m_labTestPreloggedUtil.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Spell

Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

#Region "Members:"

#End Region
#Region "Sub Save:"
#Region "Save Detail:"
    ''' <summary>
    ''' Returns False if validation fails or any item fails to save, and True otherwise. Writes each
    ''' item on its own, so items saved before a failing one stay in the database.
    ''' </summary>
    Private Function saveDetail() As Boolean
        Dim errMsg As String = Nothing

        ' Moving focus to the text box and back to the grid makes the grid raise its leave and
        ' validation events, so cell edits still in progress are applied before the values are
        ' read.
        Me.txtPurchaseOrderNo.Focus()
        Me.grid_Samples.Focus()

        Dim eval As Recommendation.Evaluation = Nothing

        Dim valError As Boolean = False

        ' Barcodes are validated only when the purchase order passes, so at most one group of
        ' validation errors is raised per attempt.
        valError = valError Or Not validatePurchaseOrder()
        If Not valError Then
            valError = valError Or Not validateBarcodes(Me.grid_Samples)
        End If

        If valError Then
            m_lastError = "Validation errors"
            Return False
        End If

        m_lastError = "[1] Validation completed."


        Dim i As Integer = 0
        ' Each item is handled inside its own Try, so one failing barcode does not stop the items
        ' after it.
        For Each sItem As Data.PurchaseOrder.PurchaseOrderItem In m_PO.POItemCollection
            Try


                Dim matched As Boolean = False
                Dim addNew As Boolean = False

                ' A lab test with the same barcode only sets LabTestID on the in-memory order
                ' item; that ID is not copied to the prelogged record below.
                Dim ltFound As Linq.LabTest = (From x In _smDB.LabTests
                Where x.Barcode = sItem.BarCode).FirstOrDefault()
                If ltFound IsNot Nothing Then
                    matched = True
                    sItem.LabTestID = ltFound.LabTestID
                End If

                m_lastError = "[2] Checking if matched barcode was found completed."

                ' The barcode is the upsert key: an existing prelogged record is updated in place,
                ' otherwise a new one is created with a fresh GUID. If several rows share the
                ' barcode, FirstOrDefault takes the first one returned.
                Dim ltp As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds
                    Where x.Barcode = sItem.BarCode).FirstOrDefault()

                If ltp Is Nothing Then
                    ltp = New Linq.LabTestPrelogged()
                    addNew = True
                    ltp.UniqueRefLocal = Guid.NewGuid()

                End If

                ' The order number and lab come from the form controls and are assigned again on
                ' every pass, so each record gets the values shown on screen.
                m_PO.PONo = Me.txtPurchaseOrderNo.Text
                m_PO.LabID = CInt(Me.cboLaboratory.SelectedValue)

                With ltp
                    .Sequence = sItem.Sequence
                    .Barcode = sItem.BarCode
                    .PurchaseOrderNo = m_PO.PONo
                    .LabID = m_PO.LabID
                    ' Dates are stored as strings with millisecond precision, for example
                    ' 2021-03-04T09:05:07.123.
                    .SampleDate = Format(sItem.SampleDate, "yyyy-MM-ddTHH:mm:ss.fff")
                    .TestTypeID = sItem.TestTypeID
                    .PaddockSectionID = sItem.PaddockSectionID
                    .Description = sItem.Description
                    .CropInfo = sItem.CropInfo
                    .EvaluationID = sItem.EvaluationID
                    .SampleDepthFrom = sItem.DepthFrom
                    .SampleDepthTo = sItem.DepthTo
                    .BulkDensity = sItem.BulkDensity
                    .LatitudeGPS = sItem.LatitudeGPS
                    .LongitudeGPS = sItem.LongitudeGPS
                    .DateModified = Format(System.DateTime.Now.ToLocalTime, "yyyy-MM-ddTHH:mm:ss.fff")
                    ' DateCreated is set only when the record is first created; DateModified is
                    ' refreshed on every save.
                    If addNew Then .DateCreated = Format(System.DateTime.Now.ToLocalTime, "yyyy-MM-ddTHH:mm:ss.fff")


                    ' Only the fields of the item's evaluation model are written. On an existing
                    ' record, fields that belong to the other models keep their earlier values. A
                    ' model whose data object is Nothing leaves every model field untouched.
                    If (sItem.EvalModel = Recommendation.EvalModels.SoilMate_Sugarcane) Then
                        ' Sugarcane. 

                        If sItem.SugarcaneData IsNot Nothing Then
                            .AdjustedYieldPotential = sItem.SugarcaneData.AdjustedYieldPotential
                            .AvgBlockYield = sItem.SugarcaneData.AvgBlockYield
                            .DistrictID = sItem.SugarcaneData.DistrictID
                            .DistrictYieldPotential = sItem.SugarcaneData.DistrictYieldPotential
                            .Irrigation = sItem.SugarcaneData.Irrigation
                            .IrrigationVolume = sItem.SugarcaneData.IrrigationVolume
                            .K_Concentration = sItem.SugarcaneData.KConcentration
                            .K_Estimate = sItem.SugarcaneData.KEstimate
                            .LegumeCropHarvested = sItem.SugarcaneData.CropHarvested
                            .N_Concentration = sItem.SugarcaneData.NConcentration
                            .N_Estimate = sItem.SugarcaneData.NEstimate
                            .NonTestedNitricK = sItem.SugarcaneData.NonTestedNitricK
                            .S_Concentration = sItem.SugarcaneData.SConcentration
                            .S_Estimate = sItem.SugarcaneData.SEstimate
                            .Sugar_CropClassID = sItem.SugarcaneData.CropClassID
                            .Sugar_DryMass_RateID = sItem.SugarcaneData.DryMassRateID
                            .Sugar_LegumeCropID = sItem.SugarcaneData.LegumeCropID
                            .Sugar_MillByProduct_AppRate = sItem.SugarcaneData.MillByProductAppRate
                            .Sugar_MillByProductID = sItem.SugarcaneData.MillByProductID
                            .Sugar_PlantTypeID = sItem.SugarcaneData.PlantTypeID


                            ' Each associated paddock not yet linked adds a new link row. Links
                            ' already on this row are not removed here.
                            For Each associatedPaddockID As Integer In sItem.SugarcaneData.AssociatedPaddocks
                                ' The Any check also sees links added earlier in this loop, so a
                                ' paddock ID listed twice in AssociatedPaddocks produces a single
                                ' link.
                                If .LabTestPreloggedPaddocks.Any(Function(p) p.PaddockID = associatedPaddockID) Then Continue For
                                Dim newPaddock As New Linq.LabTestPreloggedPaddock()
                                With newPaddock
                                    .PaddockID = associatedPaddockID
                                End With
                                .LabTestPreloggedPaddocks.Add(newPaddock)
                            Next
                        End If
                    ElseIf (sItem.EvalModel = Recommendation.EvalModels.SoilMate_NPlanNGrain) Then
                        '2:Grains Evalaution

                        If sItem.GrainData IsNot Nothing Then
                            .HarvestDate = sItem.GrainData.HarvestDate
                            .HarvestIndexAvg = sItem.GrainData.HarvestIndexAvg
                            .InCropN = sItem.GrainData.InCropN
                            .LocationID = sItem.GrainData.LocationID
                            .LocationSoilID = sItem.GrainData.LocationSoilID
                            .PlantingDate = sItem.GrainData.PlantingDate
                            .PUm1ManureApplicationID = sItem.GrainData.PUM1ManureApplicationID
                            .PUm2ManureApplicationID = sItem.GrainData.PUM2ManureApplicationID
                            .PUm3ManureApplicationID = sItem.GrainData.PUM3ManureApplicationID
                            .PUm4ManureApplicationID = sItem.GrainData.PUM4ManureApplicationID
                            .PUm1ManureRate = sItem.GrainData.PUM1ManureRate
                            .PUm2ManureRate = sItem.GrainData.PUM2ManureRate
                            .PUm3ManureRate = sItem.GrainData.PUM3ManureRate
                            .PUm4ManureRate = sItem.GrainData.PUM4ManureRate

                            .PUm1ManureTypeID = sItem.GrainData.PUM1ManureTypeID
                            .PUm2ManureTypeID = sItem.GrainData.PUM2ManureTypeID
                            .PUm3ManureTypeID = sItem.GrainData.PUM3ManureTypeID
                            .PUm4ManureTypeID = sItem.GrainData.PUM4ManureTypeID

                            .PUm1PastPaddockCropID = sItem.GrainData.PUM1PastPaddockCropID
                            .PUm2PastPaddockCropID = sItem.GrainData.PUM2PastPaddockCropID
                            .PUm3PastPaddockCropID = sItem.GrainData.PUM3PastPaddockCropID
                            .TargetProteinLow = sItem.GrainData.TargetProteinLow
                            .TargetProtein = sItem.GrainData.TargetProtein
                            .TargetProteinHigh = sItem.GrainData.TargetProteinHigh
                            .TargetYieldLow = sItem.GrainData.TargetYieldLow
                            .TargetYield = sItem.GrainData.TargetYield
                            .TargetYieldHigh = sItem.GrainData.TargetYieldHigh
                            .OverrideNTransferEfficiency = sItem.GrainData.UptakeEfficiency
                            .ZaddocksDays = sItem.GrainData.ZaddockDays
                        End If
                    ElseIf (sItem.EvalModel = Recommendation.EvalModels.SoilMate_NPlanNCotton) Then
                        ' Cotton,	
                        If sItem.CottonData IsNot Nothing Then
                            .CottonNAppliedPreplant = sItem.CottonData.AppliedPrePlant
                            .Cotton_BuildUp_Period_K = sItem.CottonData.BuildUpPeriodK
                            .Cotton_BuildUp_Period_P = sItem.CottonData.BuildUpPeriodP
                            .ClimateID = sItem.CottonData.ClimateID
                            .Cotton_GreenManure_FactorID = sItem.CottonData.GreenManureFactorID
                            .HarvestDate = sItem.CottonData.HarvestDate
                            .LocationID = sItem.CottonData.LocationID
                            .LocationSoilID = sItem.CottonData.LocationSoilID
                            .PlantingDate = sItem.CottonData.PlantingDate
                            .Cotton_PreviousCrop_FactorID = sItem.CottonData.PreviousCropFactorID
                            .Cotton_ProductionTypeID = sItem.CottonData.ProductionTypeID

                            .PUm1ManureApplicationID = sItem.CottonData.PUM1ManureApplicationID
                            .PUm2ManureApplicationID = sItem.CottonData.PUM2ManureApplicationID
                            .PUm3ManureApplicationID = sItem.CottonData.PUM3ManureApplicationID
                            .PUm4ManureApplicationID = sItem.CottonData.PUM4ManureApplicationID
                            .PUm1ManureRate = sItem.CottonData.PUM1ManureRate
                            .PUm2ManureRate = sItem.CottonData.PUM2ManureRate
                            .PUm3ManureRate = sItem.CottonData.PUM3ManureRate
                            .PUm4ManureRate = sItem.CottonData.PUM4ManureRate

                            .PUm1ManureTypeID = sItem.CottonData.PUM1ManureTypeID
                            .PUm2ManureTypeID = sItem.CottonData.PUM2ManureTypeID
                            .PUm3ManureTypeID = sItem.CottonData.PUM3ManureTypeID
                            .PUm4ManureTypeID = sItem.CottonData.PUM4ManureTypeID

                            .Cotton_SoilStructure_FactorID = sItem.CottonData.SoilStructureFactorID
                            .Cotton_SoilType_FactorID = sItem.CottonData.SoilTypeFactorID
                            .TargetYieldLow = sItem.CottonData.TargetYieldLow
                            .TargetYield = sItem.CottonData.TargetYield
                            .TargetYieldHigh = sItem.CottonData.TargetYieldHigh

                        End If

                    End If

                End With

                ' Only new records are queued for insert; changes to records that already exist
                ' are tracked by the data context and sent by SubmitChanges.
                If addNew Then
                    _smDB.LabTestPreloggeds.InsertOnSubmit(ltp)
                End If

                ' Submitting inside the loop commits each item separately and gives new records
                ' their database IDs before the parent-linking pass.
                _smDB.SubmitChanges()


            Catch ex As Exception
                ' errMsg starts as Nothing, which &= treats as an empty string, so the messages
                ' build up as one line per failed barcode.
                errMsg &= vbCrLf & "Error saving " & sItem.BarCode & " : " & ex.Message
                ' Each insert still pending after the failure is queued for deletion, which drops
                ' it from the change set, so the next item's SubmitChanges does not try the failed
                ' insert again. Only pending inserts are withdrawn here.
                For Each pending As Object In _smDB.GetChangeSet().Inserts
                    _smDB.GetTable(pending.GetType()).DeleteOnSubmit(pending)
                Next
            End Try

            i = i + 1
        Next

        ' In Visual Basic, Nothing compares equal to "", so this test is False when no item
        ' failed. When any item failed, the parent-linking pass is skipped.
        If errMsg <> "" Then
            MsgBox("An error was encountered saving this order : " & errMsg, MsgBoxStyle.Critical, "Order")
            Return False
        End If


        ' Linking runs only after every item has been saved, so a parent record exists with its ID
        ' whatever its place in the order. For example, item B with ParentBarcode A gets A's
        ' LabTestPreloggedID even when B comes before A in the collection.
        For Each sItem As Data.PurchaseOrder.PurchaseOrderItem In m_PO.POItemCollection
            ' A ParentBarcode of Nothing also equals "" here, so items without a parent are
            ' skipped. A parent barcode that matches no stored record leaves the child unlinked,
            ' and no error is raised.
            If sItem.ParentBarcode <> "" Then
                Dim parentLT As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds
                    Where x.Barcode = sItem.ParentBarcode).FirstOrDefault()

                If parentLT IsNot Nothing Then
                    'We have a parent : 
                    Dim childLT As Linq.LabTestPrelogged = (From x In _smDB.LabTestPreloggeds
                        Where x.Barcode = sItem.BarCode).FirstOrDefault()

                    If childLT IsNot Nothing Then
                        ' Each child is submitted on its own as soon as its parent ID is assigned.
                        childLT.ParentLabTestPreloggedID = parentLT.LabTestPreloggedID
                        _smDB.SubmitChanges()
                    End If
                End If
            End If
        Next

        Return True
    End Function
#End Region


#End Region
#Region "Function Update PaddockSection :"
    ''' <summary>
    ''' Loads the paddock section in Edit mode and saves it again within the caller's transaction.
    ''' On failure, the section's own error text is copied into m_lastError with a prefix, and the
    ''' function returns False.
    ''' </summary>
    Private Function updateSoilTexture(ByVal PaddockSectionID As Integer, ByVal trn As SqlClient.SqlTransaction) As Boolean
        Dim PaddockSection As Data.PaddockSection = New Data.PaddockSection()
        PaddockSection.loadDetail(Data.EditModes.Edit, PaddockSectionID)
        If PaddockSection.updateDetail(trn) = False Then
            Me.m_lastError = "Error updating Paddock Section  - " & PaddockSection.LastError
            Return False
        End If
        Return True

    End Function
#End Region
#Region "Sub Save Detail Location:"
    ''' <summary>
    ''' The two local variables are never assigned, so both location fields on the given record are
    ''' always set to Nothing.
    ''' </summary>
    Private Sub saveDetaiLocation(ByVal LabTestPrelogged As Data.LabTestPrelogged)
        Dim LocationID As Integer? = Nothing
        Dim LocationSoilID As Integer? = Nothing

        LabTestPrelogged.LocationID = LocationID
        LabTestPrelogged.LocationSoilID = LocationSoilID

    End Sub
#End Region
#Region "Sub Save Detail Associated Profile:"
    ''' <summary>
    ''' For each grid row that has a barcode and a LabTestPreloggedChild in its UserData, the row's
    ''' match is reset and then worked out again through m_labTestPreloggedUtil.
    ''' </summary>
    Private Sub saveDetailMatchAssociatedProfile(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim i As Integer

        ' The grid is processed only when it has more than two rows in total, fixed rows included.
        ' Scanning starts after the fixed header rows.
        If (grid_AssociatedProfile.Rows.Count > 2) Then
            For i = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
                Dim row As Row = grid_AssociatedProfile.Rows(i)
                If (row.Item("BarCode") <> "") Then
                    Dim ltp As LabTest.LabTestPreloggedChild = CType(row.UserData, LabTest.LabTestPreloggedChild)

                    If ltp IsNot Nothing Then

                        ' The match flag is cleared first, so a row whose lab result is already
                        ' attached, or whose barcode no longer matches, ends up with
                        ' MatchedLabTest False.
                        ltp.MatchedLabTest = False
                        ' Rows that already have a lab result attached are not matched again.
                        If ltp.AttachedLabResult = False Then
                            Dim BarCode As String = row.Item("BarCode")

                            If Data.DataUtil.isBlank(BarCode) = False Then


                                Dim lastError As String = vbNullString
                                Dim LabTestID As Long
                                ' matchBarcodeLabTest returns the matched ID through LabTestID. On
                                ' failure, any message it writes to lastError is discarded, and
                                ' the row stays unmatched.
                                If m_labTestPreloggedUtil.matchBarcodeLabTest(BarCode, LabTestID, lastError) = True Then

                                    ltp.MatchedLabTest = True
                                    ltp.MatchedLabTestID = LabTestID
                                End If

                            End If
                        End If

                    End If
                End If
            Next

        End If
    End Sub

#End Region
End Class
