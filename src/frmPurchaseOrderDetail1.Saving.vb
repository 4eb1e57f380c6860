' Lets the purchase-order item form check, save and close a sample barcode entry, and filters its
' trading-name, farm and paddock lists by each other. The save button runs saveBarcode, which
' calls requiredDataComplete to mark missing fields red and only then calls savePOItem to copy the
' form's controls into m_POItem. When that succeeds, the form closes with an OK result. The
' surface and deep radio buttons control whether a parent surface barcode is needed and can be
' chosen. LoadSugarPaddocks reads the paddocks linked to the current prelogged lab test, and other
' paddocks on the same farm, through _smDB.
Imports SoilMate.Common.modMain
Imports SoilMate.Common.modFunctions
Imports System.Data.SqlClient
Imports SoilMate.Data.DataUtil
Imports System.Linq
Imports C1.Win.C1List
Imports System.ComponentModel

Partial Public Class frmPurchaseOrderDetail1
    Inherits System.Windows.Forms.Form

    Private Sub LoadSugarPaddocks()
        Dim liPaddockSectionID As Integer = 0
        ' Every query below runs against _smDB and is filtered by the ID of the current prelogged
        ' lab test held in m_labTestPreloggedUtil.
        With _smDB
            'to load the paddocks for this test
            Dim liPaddockID = From x In .LabTestPreloggedPaddocks
                                  Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                                  Select x.PaddockID

            If Not liPaddockID Is Nothing Then
                ' Turned into a list so it can be used in the Contains filter of the paddock query
                ' below and in the Count check further down.
                Dim StaticPaddocklist = (From x In .LabTestPreloggedPaddocks
                                      Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                                      Select x.PaddockID).ToList()

                ' With no paddock section on the test, liPaddockSectionID stays 0, and the section
                ' lookup below returns whatever section has ID 0, or Nothing.
                If Not m_labTestPreloggedUtil.PaddockSection Is Nothing Then
                    liPaddockSectionID = m_labTestPreloggedUtil.PaddockSection.ID
                Else
                End If

                Dim PaddockSection = (From x In .PaddockSections
                                        Where x.PaddockSectionID = liPaddockSectionID
                                        Select x).FirstOrDefault()


                If Not PaddockSection Is Nothing Then

                    ' Selects paddocks on the same farm as the section's paddock, leaving out the
                    ' section's own paddock and any paddock already linked to the test.
                    Dim Pa = (From x In .Paddocks
                            Where x.FarmID = PaddockSection.ManagementZone.Paddock.FarmID And _
                            x.PaddockID <> PaddockSection.ManagementZone.PaddockID And Not StaticPaddocklist.Contains(x.PaddockID)
                             Select New With {.PaddockID = x.PaddockID, .PaddockName = x.PaddockName}).Distinct().ToList()

                    'Note for some reason linq Contains & Distinct will not work on items from LabTestPreloggedPaddock and PaddockSection InterValue

                    If Pa.Count > 0 Then
                        Dim ValnText As ValueAndText
                        For Each bo In Pa
                            ValnText = New ValueAndText(bo.PaddockID, bo.PaddockName)
                        Next
                    End If

                End If

                'more paddocks added later - show them also
                If StaticPaddocklist.Count > 0 Then
                    ' Reads the linked paddocks again, this time with their names taken from the
                    ' related Paddock rows.
                    Dim Pb = (From x In .LabTestPreloggedPaddocks
                                      Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                                      Select New With {.PaddockID = x.PaddockID, .PaddockName = x.Paddock.PaddockName}).ToList
                    Dim valnText As ValueAndText
                    For Each bo In Pb
                        valnText = New ValueAndText(bo.PaddockID, bo.PaddockName)
                    Next
                End If
            End If
        End With

    End Sub


    ' NOTE : following functions are required for the datagrid display face.
    Private Sub enableAppRate(ByVal bMode As Boolean)
    End Sub
    Private Sub enableDryMassRating(ByVal bMode As Boolean)
    End Sub
    Private Sub enableHarvested(ByVal bMode As Boolean)
    End Sub
    Private Sub enableLegume(ByVal bMode As Boolean)
    End Sub
    Private Sub enableIrrigation(ByVal bMode As Boolean)
    End Sub

    ' following functions are for the second screen.
    Private Sub Combo_CropClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Combo_PlantType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Combo_Irrigation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub combo_millbyproduct_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Text_NConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Text_SConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Text_KConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub text_ABY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub combo_District_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub button_SelectPaddock_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub button_DeselectPaddock_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Function JoinString(ByVal lstInt As List(Of Integer)) As String
        ' Turns each integer into a string before joining, so {3, 7, 12} becomes "3,7,12" and an
        ' empty list becomes "".
        Dim strList As List(Of String) = lstInt.ConvertAll(Of String)(Function(i As Integer) i.ToString())
        JoinString = String.Join(",", strList.ToArray())
    End Function

    Private Function getEvaluation(ByVal EvaluationID As Integer?) As String
        Dim evaluationName As String
        evaluationName = ""
        If (EvaluationID.HasValue) Then
            ' Runs only when an ID is given; with no ID the method returns "".
            Dim resultTable As DataTable = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID.Value)
            If Not resultTable Is Nothing Then
                ' Builds the text from the first returned row as column 2 followed by column 0 in
                ' brackets, for example "X [5]".
                evaluationName = resultTable.Rows(0)(2).ToString() + " [" + resultTable.Rows(0)(0).ToString() + "]"
            End If
        End If
        Return evaluationName
    End Function


    Private Sub closeOrder()
        Dim iMsg As MsgBoxResult
        ' The form is closed only on Yes; No leaves the form open as it is.
        iMsg = MsgBox("Proceed to close this screen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Order")
        If iMsg = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub
    Private Sub btnCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        closeOrder()
    End Sub

    ''' <summary>
    ''' Sets the label colour from the flag, red when the field is missing and black when it is not,
    ''' so each check can be applied again on every validation.
    ''' </summary>
    Private Sub alertLabel(ByVal pLabel As Label, ByVal pMissing As Boolean)
        If pMissing Then
            pLabel.ForeColor = Color.Red
        Else
            pLabel.ForeColor = Color.Black
        End If
    End Sub

    Private Function requiredDataComplete() As Boolean
        ' Every label is reset to black first, so a field fixed since the last attempt no longer
        ' shows red. Each check then runs without stopping early, so all missing fields are marked
        ' in one pass.
        Dim parDataComplete As Boolean = True
        alertLabel(lblBarcode, False)
        alertLabel(lblProduct, False)
        alertLabel(lblSurface, False)
        alertLabel(lblPaddock, False)
        alertLabel(lblSampleDate, False)

        If txtBarcode.Text = "" Then
            alertLabel(lblBarcode, True)
            parDataComplete = False
        End If
        If Not IsNumeric(cboProduct.SelectedValue) Then
            alertLabel(lblProduct, True)
            parDataComplete = False
        End If
        ' A parent surface barcode is required only for deep samples; for surface samples this
        ' check is skipped.
        If radDeep.Checked Then
            If Not cboSurfaceBarcode.SelectedItem Is Nothing Then
                If cboSurfaceBarcode.SelectedItem.ToString = "" Then
                    alertLabel(lblSurface, True)
                    parDataComplete = False
                End If
            Else
                alertLabel(lblSurface, True)
                parDataComplete = False
            End If
        End If
        ' savePOItem reads m_PaddockID.Value, so this check must pass before that call.
        If Not m_PaddockID.HasValue OrElse Not IsNumeric(m_PaddockID.Value) Then
            alertLabel(lblPaddock, True)
            parDataComplete = False

        End If
        If Not IsDate(dteSampleDate.Value) Then
            alertLabel(lblSampleDate, True)
            parDataComplete = False
        Else
            ' A date whose year is 1 is the default DateTime value, which counts as no date
            ' entered.
            If Year(dteSampleDate.Value) = 1 Then
                alertLabel(lblSampleDate, True)
                parDataComplete = False
            End If
        End If
        Return parDataComplete
    End Function

    Private Function saveBarcode() As Boolean
        Dim parSuccess As Boolean = False
        Try
            ' savePOItem is called only after every required field passes; a failed check returns
            ' False without an error message, and only the labels show what is missing.
            If requiredDataComplete() Then
                savePOItem()
                parSuccess = True
            End If
        Catch ex As Exception
            ' Any exception while saving is shown to the user and turned into a False result, so
            ' the form stays open for correction.
            MsgBox("Could not add save barcode : " & ex.Message, MsgBoxStyle.Critical, "Order")
            parSuccess = False
        End Try
        Return parSuccess

    End Function

    Private Sub btnXSaveBarcode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnXSaveBarcode.Click
        If saveBarcode() Then
            ' DialogResult is set before Close so the code that opened the form can tell that a
            ' save took place.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub savePOItem()
        ' Copies the form into m_POItem. Numeric fields are assigned only when their text parses,
        ' so a blank or invalid entry keeps the item's earlier value.
        With m_POItem
            .BarCode = txtBarcode.Text
            If IsNumeric(txtBulkDensity.Text) Then
                .BulkDensity = CDec(txtBulkDensity.Text)
            End If
            .CropInfo = txtCropInfo.Text
            If IsNumeric(txtDepthFrom.Text) Then
                .DepthFrom = CInt(txtDepthFrom.Text)
            End If
            If IsNumeric(txtDepthTo.Text) Then
                .DepthTo = CInt(txtDepthTo.Text)
            End If
            .Description = txtDescription.Text
            If IsNumeric(cboEvaluation.SelectedValue) Then
                .EvaluationID = cboEvaluation.SelectedValue
            End If
            .LabID = m_labID
            ' The lab test ID is looked up from the barcode text through m_PO.
            .LabTestID = m_PO.getLabTestID(txtBarcode.Text)
            If IsNumeric(text_LatitudeGPS.Text) Then
                .LatitudeGPS = CDbl(text_LatitudeGPS.Text)
            End If

            If IsNumeric(text_LongitudeGPS.Text) Then
                .LongitudeGPS = CDbl(text_LongitudeGPS.Text)
            End If

            ' SeasonID must be set before the next line, because the paddock section lookup takes
            ' it together with the paddock ID and paddock name.
            .SeasonID = CInt(cboSeason.SelectedValue)
            .PaddockSectionID = m_PO.getPaddockSection(m_PaddockID.Value, .SeasonID, txtPaddock.Text).Value
            If radDeep.Checked Then
                ' requiredDataComplete has already checked that a non-blank surface barcode is
                ' selected for deep samples. A deep sample takes that barcode as both
                ' ParentBarcode and TreeViewTag, while a surface sample has no parent and uses its
                ' own barcode as TreeViewTag.
                If cboSurfaceBarcode.SelectedItem.ToString <> "" Then
                    .ParentBarcode = cboSurfaceBarcode.SelectedItem.ToString
                    .TreeViewTag = .ParentBarcode
                End If
            Else
                .ParentBarcode = Nothing
                .TreeViewTag = .BarCode
            End If

            .TestTypeID = cboProduct.SelectedValue
            .SampleDate = dteSampleDate.Value
            ' Reads the "Code" column of the selected product row.
            .ProductCode = Me.cboProduct.SelectedItem("Code")

            'v2.4.4 extra fields
            .TradingName = txtTradingName.Text
            .Farm = txtFarm.Text
            .Paddock = txtPaddock.Text


        End With

    End Sub


    Private Sub radSurface_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radSurface.CheckedChanged
        ' Only the surface button's change is handled; because the two radio buttons toggle
        ' together, this one handler covers both states.
        enableSurface(radSurface.Checked)
    End Sub
    Private Sub enableSurface(ByVal pSurfaceChecked As Boolean)
        ' Surface samples have no parent, so the surface barcode list is disabled; deep samples
        ' need it enabled.
        If pSurfaceChecked Then
            cboSurfaceBarcode.Enabled = False
        Else
            cboSurfaceBarcode.Enabled = True
        End If
    End Sub


    Private Sub cboTradingName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNumeric(cboTradingName.SelectedValue) Then
            ' Filters farms by the selected organisation, for example the filter
            ' "OrganisationID=5" when the selected value is 5.
            LoadCombo(cboFarm, "Farm", "OrganisationID=" & cboTradingName.SelectedValue.ToString, Nothing, "FarmID", "FarmName")
        Else
            Try
                ' With no valid trading name, both the farm and paddock lists are emptied. The
                ' data sources are removed before clearing Items, and any exception from clearing
                ' is ignored.
                cboFarm.DataSource = Nothing
                cboPaddock.DataSource = Nothing
                cboFarm.Items.Clear()
                cboPaddock.Items.Clear()
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub cboFarm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNumeric(cboFarm.SelectedValue) Then
            ' Filters paddocks by the selected farm, for example "FarmID=12"; when no valid farm
            ' is selected, the paddock list is emptied instead.
            LoadCombo(cboPaddock, "Paddock", "FarmID=" & cboFarm.SelectedValue.ToString, Nothing, "PaddockID", "PaddockName")
        Else
            cboPaddock.DataSource = Nothing
            cboPaddock.Items.Clear()
        End If
    End Sub


    Private Sub cboProduct_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProduct.SelectedIndexChanged
        ' Changing the product runs setSampleType again, so the sample type follows the chosen
        ' test product.
        setSampleType()
    End Sub

End Class
