Imports SoilMate.LabTest
Imports SoilMate.Data

Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds ValueAndText items in two passes: first for paddocks on the same farm as the current
    ''' paddock section, then for the paddocks already linked to this pre-logged test.
    ''' </summary>
    Private Sub LoadSugarPaddocks()
        ' Stays 0 when no PaddockSection is set, so the section lookup below searches for ID 0; if
        ' nothing matches, ps is Nothing and the farm pass is skipped.
        Dim iSecID As Integer = 0


            Dim listPaddockID = From x In Me._smDB.LabTestPreloggedPaddocks
                                Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                                Select x.PaddockID

            If Not listPaddockID Is Nothing Then

                ' ToList runs the query at once, so the Contains filter below checks against these
                ' already-linked paddock IDs.
                Dim listSelectedIDs = (From x In Me._smDB.LabTestPreloggedPaddocks
                                       Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                                       Select x.PaddockID).ToList

                If Not m_labTestPreloggedUtil.PaddockSection Is Nothing Then
                    iSecID = m_labTestPreloggedUtil.PaddockSection.ID
                End If


                ' FirstOrDefault yields Nothing when no section has this ID.
                Dim ps = (From x In Me._smDB.PaddockSections
                         Where x.PaddockSectionID = iSecID
                         Select x).FirstOrDefault

                If Not ps Is Nothing Then

                    ' The farm comes from the section's ManagementZone.Paddock. The section's own
                    ' paddock and any linked paddock are left out. For example, on a farm with
                    ' paddocks 1, 2 and 3, where the section is in 2 and 3 is linked, only paddock
                    ' 1 remains; Distinct drops repeated ID/name pairs.
                    Dim list = (From x In Me._smDB.Paddocks
                                Where x.FarmID = ps.ManagementZone.Paddock.FarmID _
                                And x.PaddockID <> ps.ManagementZone.PaddockID _
                                And Not listSelectedIDs.Contains(x.PaddockID)
                                Select New With {x.PaddockID, x.PaddockName}).Distinct.ToList

                    If list.Count > 0 Then
                        For Each item In list
                            Dim newItem = New ValueAndText(item.PaddockID, item.PaddockName)

                        Next
                    End If
                End If

                ' Runs only when links exist, and takes each paddock name through the link's
                ' Paddock navigation rather than a separate lookup.
                If listSelectedIDs.Count > 0 Then
                    'Add any other selected paddocks
                    Dim listPadIDs = (From x In Me._smDB.LabTestPreloggedPaddocks
                                      Where x.LabTestPreloggedID = m_labTestPreloggedUtil.LabTestPrelogged.ID
                                      Select New With {x.PaddockID, x.Paddock.PaddockName}).ToList

                    For Each item In listPadIDs
                        Dim newItem = New ValueAndText(item.PaddockID, item.PaddockName)

                    Next

                End If
            End If
    End Sub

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


    Private Sub Combo_CropClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Combo_PlantType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Combo_Irrigation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub combo_millbyproduct_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Text_NConcentration_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Text_SConcentration_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Text_KConcentration_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub text_ABY_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub combo_District_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        Dim sm As SoilMate.Linq.SoilMate_LinqDataContext = New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
        Dim iIndex As Integer = 0


    End Sub


    Private Sub button_SelectPaddock_Click(sender As System.Object, e As System.EventArgs)
        Dim selectedPaddockID As Integer?
    End Sub

    Private Sub button_DeselectPaddock_Click(sender As System.Object, e As System.EventArgs)

    End Sub


    #Region "Validation"

        ''' <summary>
        ''' An empty box fails. In Visual Basic, comparing to "" is also True when Text is Nothing.
        ''' The error is shown on GroupBox6, not on the text box itself.
        ''' </summary>
        Private Function validateBarcode() As Boolean
            Dim barcodeText As String = txtBarcode.Text
            If barcodeText = "" Then
                ' m_dataUtil.lastError is appended to the message, so any earlier error text from
                ' the data utility is also shown.
                error_Detail.SetError(Me.GroupBox6, "A Barcode must be entered" & vbNewLine & m_dataUtil.lastError)
                Return False
            Else
                ' Setting an empty string clears any earlier error icon on the group box.
                error_Detail.SetError(Me.GroupBox6, "")
                Return True
            End If

        End Function

        ''' <summary>
        ''' Returns True whether or not a lab result is attached, because the AttachedLabResult
        ''' branch has no statements.
        ''' </summary>
        Private Function validateFarmPaddock() As Boolean
            If m_labTestPreloggedUtil.AttachedLabResult = False Then

            End If
            Return True
        End Function

        ''' <summary>
        ''' The checks run in a fixed order, and the first failure selects the box text, sets the
        ''' error and returns False, so only one message shows at a time. The order is: not blank,
        ''' at most 20 characters after stripping, same pre-log method, not held by another
        ''' laboratory.
        ''' </summary>
        Private Function validatePurchaseOrder() As Boolean
            If Not DataUtil.validateString(Me.txtPurchaseOrderNo.Text, False) Then
                Me.txtPurchaseOrderNo.SelectAll()
                error_Detail.SetError(Me.txtPurchaseOrderNo, "A Purchase Order number must be entered." & vbNewLine & m_dataUtil.lastError)
                Return False
            Else

                ' The stripped text is written back to the box before the length test. A
                ' 21-character entry with one invalid character therefore passes as 20 characters,
                ' and the cleaned value is what the later lookups see.
                Me.txtPurchaseOrderNo.Text = DataUtil.stripInvalidCharacters(Me.txtPurchaseOrderNo.Text)

                If Me.txtPurchaseOrderNo.Text.Length > 20 Then
                    Me.txtPurchaseOrderNo.SelectAll()
                    error_Detail.SetError(Me.txtPurchaseOrderNo, "A Purchase Order number be 20 or less characters only." & vbNewLine & m_dataUtil.lastError)
                    Return False
                End If

                ' This instance, in Prelogged list mode, is used only for the two purchase-order
                ' lookups that follow.
                Dim lab As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
                'Check the order is the same prelog type.

                If lab.poLoggedDiffType(Me.txtPurchaseOrderNo.Text, Nothing) Then

                    Me.txtPurchaseOrderNo.SelectAll()
                    error_Detail.SetError(Me.txtPurchaseOrderNo, "PO number " & Me.txtPurchaseOrderNo.Text & " is pre-logged using a different method, please check or use another PO number." & vbNewLine & m_dataUtil.lastError)
                    Return False
                End If

                ' The laboratory chosen in cboLaboratory takes part, so the same PO number can
                ' pass or fail depending on which lab is selected.
                If Not lab.isPONumberValid(Me.txtPurchaseOrderNo.Text, cboLaboratory.SelectedValue) Then
                    Me.txtPurchaseOrderNo.SelectAll()
                    error_Detail.SetError(Me.txtPurchaseOrderNo, "An order with this PO exists for another lab, please check." & vbNewLine & m_dataUtil.lastError)
                    Return False
                Else
                    ' Clears the purchase-order error only once every check has passed.
                    error_Detail.SetError(Me.txtPurchaseOrderNo, "")
                    Return True
                End If

            End If

        End Function

        ''' <summary>
        ''' Rows start at Rows.Fixed, so header rows are skipped. A row with a blank Barcode is
        ''' ignored, and the first row with a barcode but no Product fails and names that barcode.
        ''' </summary>
        Private Function validateProduct(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
            For i As Integer = myGrid.Rows.Fixed To myGrid.Rows.Count - 1
                Dim myRow As C1.Win.C1FlexGrid.Row = myGrid.Rows(i)
                If myRow.Item("Barcode") <> "" Then
                    If myRow.Item("Product") = "" Then
                        error_Detail.SetError(myGrid, "A product must be selected for barcode " & myRow.Item("Barcode") & ".")
                        Return False
                    End If
                End If
            Next

            ' Reached only when every barcoded row has a product, so the grid error is cleared.
            error_Detail.SetError(myGrid, "")
            Return True

         End Function

        ''' <summary>
        ''' Like the other depth, density, yield, protein and manure-rate checks below, this returns
        ''' True without looking at any input, so callers always treat these fields as valid.
        ''' </summary>
        Private Function validateGrowingSeasonYear() As Boolean
            Return True
        End Function

        Private Function validateGrowingSeasonSeason() As Boolean
            Return True
        End Function

        Private Function validateSampleDepthFrom() As Boolean
            Return True
        End Function

        Private Function validateSampleDepthTo() As Boolean
            Return True
        End Function

        Private Function validateGrainSampleDepthFrom() As Boolean
            Return True
        End Function

        Private Function validateGrainSampleDepthTo() As Boolean
            Return True
        End Function

        Private Function validateGrainBulkDensity() As Boolean
            Return True
        End Function

        Private Function validateGrainTargetYield() As Boolean
            Return True
        End Function

        Private Function validateGrainTargetProtein() As Boolean
            Return True
        End Function

        Private Function validateCottonSampleDepthFrom() As Boolean
            Return True
        End Function

        Private Function validateCottonSampleDepthTo() As Boolean
            Return True
        End Function

        Private Function validateCottonBulkDensity() As Boolean
            Return True
        End Function

        Private Function validateCottonTargetYield() As Boolean
            Return True
        End Function

        Private Function validateCottonNAppliedPreplant() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' The four manure-rate checks all return True, so no manure rate can block validation.
        ''' </summary>
        Private Function validatePUm1ManureRate() As Boolean
            Return True
        End Function

        Private Function validatePUm2ManureRate() As Boolean
            Return True
        End Function

        Private Function validatePUm3ManureRate() As Boolean
            Return True
        End Function

        Private Function validatePUm4ManureRate() As Boolean
            Return True
        End Function
        ''' <summary>
        ''' myObj is late-bound and must expose Text and SelectAll, as a TextBox does. The error
        ''' icon is placed on that same control.
        ''' </summary>
        Private Function validateGPSCoordinate(ByVal myObj As Object) As Boolean

            ' The text must parse as a double under the flags given to validateDouble; on failure
            ' the text is selected so the user can retype it.
            If Not m_dataUtil.validateDouble(myObj.Text, True, False) Then
                myObj.SelectAll()
                error_Detail.SetError(myObj, "A valid coordinate must be entered.")
                Return False
            Else
                error_Detail.SetError(myObj, "")
                Return True
            End If
        End Function
        ''' <summary>
        ''' Checks the barcodes of m_PO.POItemCollection, not the rows of the grid passed in. Each
        ''' non-blank barcode is looked up in LabTestPreloggeds, one query per barcode.
        ''' </summary>
        Private Function validateBarcodes(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
            Dim message As String = Nothing
            ' Empty for the first message, then vbNewLine, so messages are joined without a
            ' leading line break. If barcodes A and B both exist, the text is "Barcode 'A' already
            ' exists." and "Barcode 'B' already exists." on two lines.
            Dim nextLine As String = Nothing

            For Each item In m_PO.POItemCollection
                Dim bc = item.BarCode
                If Not DataUtil.isBlank(bc) Then
                    Dim labTest = (From x In Me._smDB.LabTestPreloggeds
                                   Where x.Barcode = bc
                                   Select x).FirstOrDefault

                    If Not labTest Is Nothing Then
                        message &= nextLine & "Barcode '" & bc & "' already exists."
                        nextLine = vbNewLine
                    End If

                End If
            Next

            ' message stays Nothing only when no barcode was found, so any hit fails. The combined
            ' text is shown on grid_Samples.
            If message IsNot Nothing Then
                Me.error_Detail.SetError(Me.grid_Samples, message)
                Return False
            Else
                Me.error_Detail.SetError(Me.grid_Samples, "")
                Return True
            End If
        End Function

    #End Region

        ''' <summary>
        ''' Columns are addressed by index, so columns 6, 7 and 9 must stay the product, evaluation
        ''' and button columns. In C1FlexGrid, a ComboList of "..." shows an ellipsis button in the
        ''' cell instead of a drop-down.
        ''' </summary>
        Private Sub drawGridCombo()
            ' The product list comes from listAssociatedProducts with an empty string argument,
            ' and the evaluation list from listEvaluations with an empty string and False.
            grid_Samples.Cols(6).ComboList = listAssociatedProducts("")
            grid_Samples.Cols(7).ComboList = listEvaluations("", False)
            grid_Samples.Cols(9).ComboList = "..."

        End Sub


End Class
