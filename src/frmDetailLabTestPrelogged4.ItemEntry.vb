' Handles the item-entry side of a prelogged lab-test purchase order form. It fills cascading
' combo boxes (trading name to farm to paddock to surface barcodes, and laboratory to product to
' evaluation), copies the entered fields into the shared m_POItem, and adds or updates that item
' in m_PO's collection. It also shows GPS values in the project's coordinate format. The save path
' reads the combo selections directly, so the combos must already hold valid selections. After
' each save the surface-barcode list is rebuilt, so a newly saved surface sample can be picked as
' the parent of the next deep sample.
Option Explicit On

Imports SoilMate.Data

Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numeric fields are copied only when their text parses. Because m_POItem can carry earlier
    ''' values, a blank or non-numeric box leaves the previous value in place rather than clearing
    ''' it.
    ''' </summary>
    Private Sub savePOItem()

        'Loads the data from the form into m_POItem so that it can be saved into the PO

        With m_POItem
            .BarCode = txtBarcode.Text

            If IsNumeric(txtBulkDensity.Text) = True Then .BulkDensity = CDec(txtBulkDensity.Text)
            .CropInfo = txtCropInfo.Text
            If IsNumeric(txtDepthFrom.Text) = True Then .DepthFrom = CInt(txtDepthFrom.Text)
            If IsNumeric(txtDepthTo.Text) = True Then .DepthTo = CInt(txtDepthTo.Text)
            .Description = txtDescription.Text

            ' The evaluation is set only when the combo holds a numeric value. Otherwise
            ' EvaluationID keeps whatever it held before.
            If IsNumeric(cboEvaluation.SelectedValue) = True Then .EvaluationID = DirectCast(cboEvaluation.SelectedValue, Integer?)
            ' Laboratory, season and product are converted with CInt without a check, so a
            ' selection is expected in each of them before saving.
            .LabID = CInt(cboLaboratory.SelectedValue)

            ' LabTestID is looked up from the order by the entered barcode, not taken from the
            ' form.
            .LabTestID = m_PO.getLabTestID(txtBarcode.Text)

            If IsNumeric(text_LatitudeGPS.Text) = True Then .LatitudeGPS = CDbl(text_LatitudeGPS.Text)
            If IsNumeric(text_LongitudeGPS.Text) = True Then .LongitudeGPS = CDbl(text_LongitudeGPS.Text)

            .SeasonID = CInt(cboSeason.SelectedValue)


            ' The paddock section is resolved through m_PO from paddock, season and paddock name.
            ' The nullable result is unwrapped with .Value.
            .PaddockSectionID = m_PO.getPaddockSection(CInt(cboPaddock.SelectedValue), .SeasonID, cboPaddock.SelectedItem("PaddockName")).Value

            ' For a deep sample, the chosen surface barcode becomes the parent, and the tree-view
            ' tag groups the sample under that parent. If no surface barcode is chosen, both
            ' values stay as they were. A surface sample clears its parent and tags itself with
            ' its own barcode.
            If radDeep.Checked = True Then
                If cboSurfaceBarcode.SelectedItem IsNot Nothing AndAlso cboSurfaceBarcode.SelectedItem.ToString <> "" Then
                    .ParentBarcode = cboSurfaceBarcode.SelectedItem.ToString
                    .TreeViewTag = .ParentBarcode
                End If
            Else
                .ParentBarcode = Nothing
                .TreeViewTag = .BarCode
            End If
            .TestTypeID = CInt(cboProduct.SelectedValue)
            .SampleDate = dteSampleDate.Value
            .ProductCode = cboProduct.SelectedItem("Code")
            .TradingName = cboTradingName.SelectedItem("OrganisationName")
            .Farm = cboFarm.SelectedItem("FarmName")
            .Paddock = cboPaddock.SelectedItem("PaddockName")

            ' The barcode is the key. Saving barcode "S1" twice replaces the first entry instead
            ' of adding a duplicate.
            If m_PO.barcodeInCollection(txtBarcode.Text) Then

                m_PO.UpdateItem(m_POItem)

            Else

                m_PO.AddItem(m_POItem)

            End If
            ' The sequence is renumbered, then surface barcodes are reloaded so the item just
            ' saved is offered as a parent.
            m_PO.resetSequence()

            loadSurfaceBarcodes()

        End With

    End Sub

    Private Sub txtPurchaseOrderNo_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseOrderNo.LostFocus

        CheckPO()
    End Sub


    Private Sub frmDetailLabTestPrelogged4_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub


    Private Sub cboLaboratory_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLaboratory.SelectedIndexChanged

        ' The sender is accessed late-bound. The product list is reloaded to show only test types
        ' of the selected laboratory.
        If sender.selectedvalue IsNot Nothing AndAlso IsNumeric(sender.selectedvalue.ToString) = True Then

            Dim labID As Long = CLng(sender.selectedValue)
            LoadCombo(cboProduct, "TestType", Nothing, "LabID", labID, "TestTypeID", "Code")

        End If

    End Sub

    Private Sub radSurface_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radSurface.CheckedChanged
        enableSurface(radSurface.Checked)
    End Sub

    ''' <summary>
    ''' Surface samples have no parent, so the surface-barcode combo is enabled only while the
    ''' surface option is unchecked.
    ''' </summary>
    Private Sub enableSurface(ByVal pSurfaceChecked As Boolean)

        If pSurfaceChecked Then

            cboSurfaceBarcode.Enabled = False

        Else

            cboSurfaceBarcode.Enabled = True

        End If

    End Sub

    Private Sub cboTradingName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTradingName.SelectedIndexChanged
        ' A non-numeric selection empties both the farm and paddock lists. Any exception raised
        ' while clearing them is ignored.
        If IsNumeric(cboTradingName.SelectedValue) Then

            LoadCombo(cboFarm, "Farm", "OrganisationID=" & cboTradingName.SelectedValue.ToString, Nothing, "FarmID", "FarmName")

        Else

            Try
                cboFarm.DataSource = Nothing
                cboPaddock.DataSource = Nothing
                cboFarm.Items.Clear()
                cboPaddock.Items.Clear()
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub cboFarm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFarm.SelectedIndexChanged
        ' A non-numeric farm selection leaves the paddock list empty.
        If IsNumeric(cboFarm.SelectedValue) Then

            LoadCombo(cboPaddock, "Paddock", "FarmID=" & cboFarm.SelectedValue.ToString, Nothing, "PaddockID", "PaddockName")

        Else
            cboPaddock.DataSource = Nothing
            cboPaddock.Items.Clear()
        End If
    End Sub

    Private Sub cboProduct_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProduct.SelectedIndexChanged

        setSampleType()

    End Sub

    ''' <summary>
    ''' Looks up the selected test type. Soil types enable the soil groups and default to surface.
    ''' Other types disable both groups. The evaluation list is then rebuilt for the type's sample
    ''' type. If the lookup fails, the evaluation list is cleared and the error message is shown.
    ''' </summary>
    Private Sub setSampleType()

        If IsNumeric(cboProduct.SelectedValue) Then
            Try
                Dim lRow As Linq.TestType = (From x In _smDB.TestTypes
                                        Where x.TestTypeID = CInt(cboProduct.SelectedValue)
                                       ).FirstOrDefault
                If lRow IsNot Nothing Then
                    If lRow.Ref_SampleType.SampleTypeID = SAMPLE_TYPE.SOIL Then

                        'Soil is checked
                        grpBSoil.Enabled = True
                        ' Checking surface raises radSurface_CheckedChanged when the state
                        ' changes, which disables the parent-barcode combo.
                        radSurface.Checked = True
                        grpSoilDepth.Enabled = True
                    Else

                        'Plant is checked
                        grpBSoil.Enabled = False
                        grpSoilDepth.Enabled = False

                    End If

                    setETs(lRow.SampleTypeID)

                End If
            Catch ex As Exception
                cboEvaluation.DataSource = Nothing
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        End If

    End Sub

    ''' <summary>
    ''' Lists only active evaluations that are neither development nor template, sorted by name. A
    ''' null sample type leaves the combo unchanged. Column 0 holds the hidden ID, and column 1
    ''' shows the name.
    ''' </summary>
    Private Sub setETs(ByVal pSampleTypeID As Integer?)
        If pSampleTypeID.HasValue Then
            Dim items = (From x In _smDB.Evaluations
                                            Where x.SampleTypeID = pSampleTypeID _
                                                  AndAlso x.IsDevelopment = False _
                                                  AndAlso x.IsTemplate = False _
                                                  AndAlso x.Active = True
                                            Order By x.EvaluationName
                                            Select New With {x.EvaluationID, x.EvaluationName} _
                                        ).ToList

            cboEvaluation.DataSource = items
            cboEvaluation.DisplayMember = "EvaluationName"
            cboEvaluation.ValueMember = "EvaluationID"
            cboEvaluation.Splits(0).DisplayColumns(0).Visible = False
            cboEvaluation.Splits(0).DisplayColumns(1).Width = 300
        End If
    End Sub

    ''' <summary>
    ''' Adds barcodes of items already in the current order whose paddock section is in the given
    ''' list, regardless of their ParentBarcode. This lets items not yet in the database appear as
    ''' choices. Barcodes already listed are skipped.
    ''' </summary>
    Private Sub addSurfaceBarcodesFromOrder(ByVal pPaddockSection As List(Of Integer))

        Dim listBarcodes = (From x In m_PO.POItemCollection
                            Where pPaddockSection.Contains(x.PaddockSectionID)
                            Select New With {x.BarCode, x.LabTestPreloggedID}).Distinct.ToList

        For Each item In listBarcodes

            If barcodeInSelection(item.BarCode) = False Then

                cboSurfaceBarcode.Items.Add(New ComboBoxItem(item.BarCode, item.BarCode))

            End If


        Next


    End Sub

    ''' <summary>
    ''' The comparison ignores case, so "ab12" matches an existing "AB12".
    ''' </summary>
    Private Function barcodeInSelection(ByVal pBarcode As String) As Boolean

        barcodeInSelection = False
        For Each cbix As ComboBoxItem In cboSurfaceBarcode.Items

            If cbix.Value.ToString.ToLower = pBarcode.ToString.ToLower Then
                barcodeInSelection = True
                Exit For
            End If

        Next

    End Function

    Private Sub loadSurfaceBarcodes()
        'Loads the surface barcodes from the barcodes assigned to the farm 
        'and if there is a PO these too! - A direct copy of the function in DetailLabTestPrelogged3

        cboSurfaceBarcode.Items.Clear()

        ' Collects every paddock section whose management zone belongs to the selected paddock.
        Dim pPaddockSections As List(Of Integer) = (From x In _smDB.PaddockSections
                                               Where x.ManagementZone.PaddockID = CInt(cboPaddock.SelectedValue)
                                               Select x.PaddockSectionID).ToList
        Dim lItems As List(Of Integer) = (From x In _smDB.PaddockSections
                                                    Where pPaddockSections.Contains(x.PaddockSectionID)
                                                    Select x.PaddockSectionID
                                                    ).ToList



        ' Only records with no parent record are taken, that is, surface samples, ordered by
        ' barcode.
        Dim lList = (From x In _smDB.LabTestPreloggeds
                                                     Where x.ParentLabTestPreloggedID Is Nothing _
                                                      AndAlso _
                                                      lItems.Contains(CInt(x.PaddockSectionID))
                                                     Order By x.Barcode
                                                     Select New With {x.LabTestPreloggedID, x.Barcode}
                                       ).ToList

        For Each item In lList

            cboSurfaceBarcode.Items.Add(New ComboBoxItem(item.Barcode, item.Barcode))

        Next


        ' Database barcodes are added first. Order items are then merged in without duplicates.
        addSurfaceBarcodesFromOrder(lItems)

    End Sub

    Private Sub cboPaddock_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPaddock.SelectedIndexChanged
        If IsNumeric(cboPaddock.SelectedValue) Then

            loadSurfaceBarcodes()

        End If
    End Sub

    ''' <summary>
    ''' The coordinate system is resolved with a Nothing lab test. The stored latitude and longitude
    ''' of pPOItem are then turned into display strings for that system.
    ''' </summary>
    Private Sub displayGPS(Optional ByVal pPOItem As Data.PurchaseOrder.PurchaseOrderItem = Nothing)

        Dim lLab As Data.LabTest = Nothing
        GPSHelper.GetGPSCoordinateSystem(lLab, m_GPSDatumItem, m_GPSGridItem, m_GPSFormatItem)

        text_Datum.Text = m_GPSDatumItem.ToString
        text_Grid.Text = m_GPSGridItem.ToString
        text_Format.Text = m_GPSFormatItem.ToString

        Dim latitude As String = Nothing
        Dim longitude As String = Nothing
        Dim Zone As String = Nothing

        ' Any conversion failure, including when no item is passed, is ignored. The coordinate
        ' boxes then show empty text.
        Try
            GPSHelper.getGPSValues(pPOItem.LatitudeGPS, pPOItem.LongitudeGPS, m_GPSDatumItem.Datum, m_GPSGridItem.Grid, m_GPSFormatItem.GPSFormat, latitude, longitude, Zone)

        Catch ex As Exception

        End Try

        text_LatitudeGPS.Text = latitude

        text_LongitudeGPS.Text = longitude

        'Other labels etc.

        Select Case m_GPSFormatItem.GPSFormat

            ' Easting/northing shows northing and easting labels and uses a zone. The grid is
            ' enabled and the datum is not.
            Case GPSHelper.GPSFormats.EastingNorthing

                lbl_LatitudeGPS.Text = "Northing"
                lbl_LongitudeGPS.Text = "Easting"
                text_EastingNorthingZone.Enabled = True
                text_EastingNorthingZone.Text = Zone
                text_Datum.Enabled = False
                text_Grid.Enabled = True

            ' Every other format shows latitude and longitude, disables the zone with "N/A", and
            ' enables the datum instead of the grid.
            Case Else

                lbl_LatitudeGPS.Text = "Latitude"
                lbl_LongitudeGPS.Text = "Longitude"
                text_EastingNorthingZone.Enabled = False
                text_EastingNorthingZone.Text = "N/A"
                text_Datum.Enabled = True
                text_Grid.Enabled = False

        End Select

    End Sub

    ''' <summary>
    ''' Runs only when saveBarcode succeeds. A fresh item gets a sequence of ten times the
    ''' incremented counter: a counter of 3 becomes 4, giving sequence 40.
    ''' </summary>
    Private Sub btnXSaveAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXSaveAddNew.Click
        If saveBarcode() Then

            txtBarcode.Text = ""
            txtBarcode.Focus()
            enableBarcodeButtons(True)
            m_POItem = New Data.PurchaseOrder.PurchaseOrderItem
            m_itemCtr += 1
            m_POItem.Sequence = m_itemCtr * 10


        End If
    End Sub

    ''' <summary>
    ''' Cancelling disables the entry tab and switches the button sets back to grid mode.
    ''' </summary>
    Private Sub btnXCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXCancel.Click
        SuperTabControl1.Enabled = False
        enableGridButtons(True)
        enableBarcodeButtons(False)

    End Sub

End Class
