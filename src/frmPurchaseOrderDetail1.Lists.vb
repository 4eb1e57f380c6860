' Fills the purchase order detail form's lookup combos from the SoilMate data context and keeps
' them in step with the chosen product. Choosing a product looks up its test type, turns the
' soil-only groups on or off, reloads the evaluation list for that sample type and stores the
' sample type in m_sampleTypeID. The paddock combo lists every paddock with its organisation and
' farm. Surface barcodes from the order's items for the given paddock sections are added to the
' surface barcode combo, skipping any already listed.
Imports SoilMate.Linq
Imports SoilMate.Data

Partial Public Class frmPurchaseOrderDetail1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set sample type based on product/test selected
    ''' </summary>
    Private Sub setSampleType()
        ' SelectedValue can be Nothing or not a number while the combo is binding. A failed lookup
        ' is reported and keeps the earlier sample type, though the controls may be partly updated.
        If IsNumeric(cboProduct.SelectedValue) Then
            Try
                Dim tt As TestType = (From x In _smDB.TestTypes _
                                        Where x.TestTypeID = CType(cboProduct.SelectedValue, Integer) Select x).FirstOrDefault

                If tt IsNot Nothing Then
                    ' Soil test types enable both soil groups and reset the depth to surface.
                    ' Other types disable both groups but leave the radio choice as it was.
                    If tt.Ref_SampleType.SampleTypeID = SAMPLE_TYPE.SOIL Then    'Soil
                        grpBSoil.Enabled = True
                        radSurface.Checked = True
                        grpSoilDepth.Enabled = True
                    Else
                        grpBSoil.Enabled = False
                        grpSoilDepth.Enabled = False
                    End If

                    ' The evaluation list is reloaded before m_sampleTypeID is set, so if setETs
                    ' throws, the catch leaves the earlier id stored.
                    setETs(tt.SampleTypeID)
                    m_sampleTypeID = tt.SampleTypeID
                End If
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    Private Sub setETs(ByVal pSampleTypeID As Integer?)

        If pSampleTypeID.HasValue Then
            ' Lists only active evaluations that are neither development nor template, sorted by
            ' name.
            Dim ets = (From x In _smDB.Evaluations
                        Where x.SampleTypeID = pSampleTypeID _
                        And x.IsDevelopment = False _
                        And x.IsTemplate = False _
                        And x.Active = True _
                        Order By x.EvaluationName _
                        Select x.EvaluationID, x.EvaluationName).ToList

            If chkFav.Checked Then

                ' With favourites checked, this replaces the list with adviser evaluations for the
                ' sample type, with no active, development or template filter and no sort. Both
                ' queries project the same fields, so ets can be reassigned.
                ets = (From x In _smDB.AdviserEvaluations
                        Join y In _smDB.Evaluations On x.EvaluationID Equals y.EvaluationID
                        Where y.SampleTypeID = pSampleTypeID _
                       Select x.EvaluationID, y.EvaluationName).ToList
            End If


            cboEvaluation.DataSource = ets
            cboEvaluation.DisplayMember = "EvaluationName"
            cboEvaluation.ValueMember = "EvaluationID"
            ' Column 0 holds EvaluationID and is hidden so that only names show.
            cboEvaluation.Splits(0).DisplayColumns(0).Visible = False
            cboEvaluation.Splits(0).DisplayColumns(1).Width = 350

        End If

    End Sub

    Private Sub setPaddockList()

        ' Display text reads as "North [Org - Farm]", built from paddock name, organisation name
        ' and farm name.
        Dim paddocks = (From x In _smDB.Paddocks.OrderBy(Function(s) s.PaddockName)
                              Select x.PaddockID, PaddockDtl = x.PaddockName & " [" & x.Farm.Organisation.OrganisationName & " - " & x.Farm.FarmName & "]").ToList

        c1cboPaddock.DataSource = paddocks
        c1cboPaddock.DisplayMember = "PaddockDtl"
        c1cboPaddock.ValueMember = "PaddockID"
        c1cboPaddock.Splits(0).DisplayColumns(0).Visible = False
        c1cboPaddock.Splits(0).DisplayColumns(1).Width = 370

    End Sub

    ''' <summary>
    ''' add surface barcodes to combo
    ''' </summary>
    ''' <remarks>only if the surface box was checked in the POD.screen</remarks>
    Private Sub addSurfaceBarcodesFromOrder(ByVal pPaddockSection As List(Of Integer))
        ' Distinct compares BarCode and LabTestPreloggedID together, so one barcode with two
        ' prelogged ids gives two rows. The check below adds it to the combo only once.
        Dim bcs = (From x In m_PO.POItemCollection.Where(Function(s) pPaddockSection.Contains(s.PaddockSectionID))
                Select New With {x.BarCode, x.LabTestPreloggedID}).Distinct.ToList

        For Each t In bcs
            'add only if it isn't already there
            If barcodeInSelection(t.BarCode) = False Then
                cboSurfaceBarcode.Items.Add(New ComboBoxItem(t.BarCode, t.BarCode))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Check if barcode is already in the selection
    ''' </summary>
    Private Function barcodeInSelection(ByVal pBarcode As String) As Boolean
        Dim ret As Boolean = False

        For Each cmbItem As ComboBoxItem In cboSurfaceBarcode.Items
            ' Lower-casing both sides makes the match case-insensitive, so "AB12" and "ab12" count
            ' as the same barcode.
            If cmbItem.Value.ToString.ToLower = pBarcode.ToString.ToLower Then
                ret = True
                Exit For
            End If
        Next

        Return ret

    End Function
End Class
