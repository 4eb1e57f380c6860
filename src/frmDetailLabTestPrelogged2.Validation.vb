' Validates the inputs of the lab-test pre-logging form and moves paddocks between the available
' and selected list boxes. Each validateX function checks one input, then sets or clears an error
' on error_Detail against a control and returns a Boolean. Some of them also write results back to
' the form: m_year and m_seasonID, a cleaned PO number, and the cotton post-plant percentage.
' Several checks are skipped while m_labTestPreloggedUtil.AttachedLabResult is true, and some fail
' only when m_organisation is set or m_paddock is Nothing. Option Strict Off lets the late-bound
' calls here compile, such as .value/.text on list items and myObj.Text.
Option Strict Off
Imports C1.Win.C1FlexGrid
Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills text_DYP with the YieldPotential of the district chosen in combo_District, or blanks
    ''' it when no Ref_SugarDistricts row matches. The district ID is the first field of the
    ''' selected item, read late-bound through SelectedItem(0).
    ''' </summary>
    Private Sub combo_District_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_District.SelectedIndexChanged
        Dim districtID As Integer = 0
        districtID = CInt(combo_District.SelectedItem(0))
        Dim myDb As New Linq.SoilMate_LinqDataContext(g_connectionString)

        ' The query filters on the ID, and FirstOrDefault returns Nothing when no row matches, so
        ' the Else branch handles unknown IDs without an exception.
        Dim q = From x In myDb.Ref_SugarDistricts Where x.SugarDistrictID = districtID Select x

        Dim tmpDistrict = q.FirstOrDefault

        If Not tmpDistrict Is Nothing Then
            text_DYP.Text = tmpDistrict.YieldPotential
        Else
            text_DYP.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Moves the highlighted paddock from lbxPaddocks to lbxSelectedPaddocks. A new ValueAndText is
    ''' built from the old item's value and text. The Select button stays enabled only while
    ''' paddocks remain to pick, and Deselect is enabled because the selected list now holds at
    ''' least one item.
    ''' </summary>
    Private Sub button_SelectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SelectPaddock.Click
        If lbxPaddocks.SelectedItems.Count > 0 Then
            ' SelectedIndex is non-negative here because the SelectedItems.Count guard above
            ' ensures a selection exists.
            Dim x As Integer? = lbxPaddocks.SelectedIndex
            Dim myItem As New ValueAndText(lbxPaddocks.Items(x.Value).value, lbxPaddocks.Items(x.Value).text)
            lbxSelectedPaddocks.Items.Add(myItem)
            ' The item is copied before it is removed, so index x still points at the same entry
            ' when RemoveAt runs.
            lbxPaddocks.Items.RemoveAt(x.Value)

            If lbxPaddocks.Items.Count > 0 Then
                button_SelectPaddock.Enabled = True
            Else
                button_SelectPaddock.Enabled = False
            End If
            button_DeselectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical, "Paddock")
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the select handler: it returns the highlighted paddock to lbxPaddocks, keeps
    ''' Deselect enabled only while selected paddocks remain, and re-enables Select because the
    ''' available list is no longer empty.
    ''' </summary>
    Private Sub button_DeselectPaddock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_DeselectPaddock.Click

        If lbxSelectedPaddocks.SelectedItems.Count > 0 Then
            Dim x As Integer? = lbxSelectedPaddocks.SelectedIndex
            Dim myItem As New ValueAndText(lbxSelectedPaddocks.Items(x.Value).value, lbxSelectedPaddocks.Items(x.Value).text)
            lbxPaddocks.Items.Add(myItem)
            lbxSelectedPaddocks.Items.RemoveAt(x.Value)

            If lbxSelectedPaddocks.Items.Count > 0 Then
                button_DeselectPaddock.Enabled = True
            Else
                button_DeselectPaddock.Enabled = False
            End If
            button_SelectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical, "Paddock")
        End If
    End Sub

    Private Function validateDescription() As Boolean

        ' On failure the text is selected so the user can type over it. The message appends
        ' m_dataUtil.lastError beneath the fixed text.
        If Not Data.DataUtil.validateString(text_Description.Text, False) Then
            text_Description.SelectAll()
            error_Detail.SetError(text_Description, "A Description must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            error_Detail.SetError(text_Description, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks only the Barcode cell of row index 1 in grid_SurfaceSample, and shows the error on
    ''' GroupBox6 rather than on the grid. If the cell holds Nothing, the String is Nothing, and VB
    ''' treats Nothing = "" as True, so an unset cell also fails.
    ''' </summary>
    Private Function validateBarcode() As Boolean
        Dim row As C1.Win.C1FlexGrid.Row = grid_SurfaceSample.Rows(1)
        Dim BarCode As String = ""
        BarCode = row.Item("Barcode")
        If BarCode = "" Then
            error_Detail.SetError(GroupBox6, "A Barcode must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            error_Detail.SetError(GroupBox6, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Passes at once when a lab result is attached. Otherwise it fails only if the paddock-section
    ''' combo is invalid and m_paddock is also Nothing, so a paddock already held in m_paddock is
    ''' enough even with no combo selection.
    ''' </summary>
    Private Function validateFarmPaddock() As Boolean
        If Not m_labTestPreloggedUtil.AttachedLabResult Then

            If Not Data.DataUtil.validateCombo(combo_PaddockSection, False) Then
                If m_paddock Is Nothing Then
                    error_Detail.SetError(text_Farm, "A Farm/Paddock must be selected.")
                    Return False
                End If
            End If

        End If
        ' Every passing path reaches here, which clears any error left on text_Farm by an earlier
        ' failed check.
        error_Detail.SetError(text_Farm, "")
        Return True
    End Function

    ''' <summary>
    ''' Checks run in order: the PO must be non-empty; it is then stripped of invalid characters and
    ''' written back to the textbox; it must then be 20 characters or fewer; it must not be
    ''' pre-logged by another method; and it must be valid for the selected laboratory. For example,
    ''' 22 characters with 2 stripped leaves 20, which passes the length test. The stripped text
    ''' stays in the box even if a later check fails.
    ''' </summary>
    Private Function validatePurchaseOrder() As Boolean
        If Not Data.DataUtil.validateString(txtPurchaseOrderNo.Text, False) Then
            txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(txtPurchaseOrderNo, "A Purchase Order number must be entered." & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            txtPurchaseOrderNo.Text = Data.DataUtil.stripInvalidCharacters(txtPurchaseOrderNo.Text)
            If txtPurchaseOrderNo.Text.Length > 20 Then
                txtPurchaseOrderNo.SelectAll()
                error_Detail.SetError(txtPurchaseOrderNo, "A Purchase Order number be 20 or less characters only." & vbCrLf & m_dataUtil.lastError)
                Return False
            Else
                ' Passes Nothing as the second argument. A True result means this PO is already
                ' pre-logged with a different method.
                If (m_labTestPreloggedUtil.LabTestPrelogged.poLoggedDiffType(txtPurchaseOrderNo.Text, Nothing)) Then
                    txtPurchaseOrderNo.SelectAll()
                    error_Detail.SetError(txtPurchaseOrderNo, "PO number " & txtPurchaseOrderNo.Text & " is pre-logged using a different method, please check or use another PO number." & vbCrLf & m_dataUtil.lastError)
                    Return False
                ElseIf Not (m_labTestPreloggedUtil.LabTestPrelogged.isPONumberValid(txtPurchaseOrderNo.Text, cboLaboratory.SelectedValue)) Then
                    txtPurchaseOrderNo.SelectAll()
                    error_Detail.SetError(txtPurchaseOrderNo, "An order with this PO exists for another lab, please check." & vbCrLf & m_dataUtil.lastError)
                    Return False

                End If
            End If
        End If
        error_Detail.SetError(txtPurchaseOrderNo, "")
        Return True
    End Function

    ''' <summary>
    ''' Skipped when a lab result is attached. Otherwise it fails only when validateCombo rejects
    ''' the combo and SelectedIndex is 0 or -1, so the first list entry counts as no selection.
    ''' </summary>
    Private Function validateLaboratory() As Boolean
        If Not m_labTestPreloggedUtil.AttachedLabResult Then
            If Not Data.DataUtil.validateCombo(cboLaboratory, False) Then
                If cboLaboratory.SelectedIndex <= 0 Then
                    error_Detail.SetError(cboLaboratory, "A Laboratory must be selected.")
                    Return False
                End If

            End If
        End If
        error_Detail.SetError(cboLaboratory, "")
        Return True
    End Function

    ''' <summary>
    ''' Scans the data rows from Rows.Fixed to the last row. Rows with a blank Barcode are ignored.
    ''' It stops at the first row that has a Barcode but an empty Product and names that barcode in
    ''' the error. For example, barcodes A (product set), "" (no product) and B (no product) fail on
    ''' B.
    ''' </summary>
    Private Function validateProduct(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim rowFixed As Integer = myGrid.Rows.Fixed
        Dim row As Integer = 0
        For row = rowFixed To myGrid.Rows.Count - 1
            Dim myRow As C1.Win.C1FlexGrid.Row = myGrid.Rows(row)
            If myRow.Item("Barcode") <> "" Then
                If myRow.Item("Product") = "" Then
                    error_Detail.SetError(myGrid, "A product must be selected for barcode " & myRow.Item("Barcode") & ".")
                    Return False
                End If
            End If
        Next

        error_Detail.SetError(myGrid, "")
        Return True
    End Function

    ''' <summary>
    ''' Skipped when a lab result is attached. A non-numeric or out-of-range year fails only while
    ''' m_organisation is set; otherwise it passes without updating m_year. The accepted range runs
    ''' from 1970 to the current year plus 10, so the current year + 10 passes and + 11 fails.
    ''' m_year is stored only for an in-range value.
    ''' </summary>
    Private Function validateGrowingSeasonYear() As Boolean
        If Not m_labTestPreloggedUtil.AttachedLabResult Then
            If Not m_dataUtil.validateLong(text_GrowingSeasonYear.Text, False, True) Then
                If Not m_organisation Is Nothing Then
                    text_GrowingSeasonYear.SelectAll()
                    error_Detail.SetError(text_GrowingSeasonYear, "A valid Growing Season Year must be entered")
                    Return False
                End If

            Else
                Dim l_data As Long = CLng(text_GrowingSeasonYear.Text)
                Dim l_min As Long = 1970
                ' The upper bound comes from the local clock, so the accepted range moves each
                ' calendar year.
                Dim l_max As Long = Now.Year + 10

                If l_data < l_min Or l_data > l_max Then
                    If Not m_organisation Is Nothing Then
                        error_Detail.SetError(text_GrowingSeasonYear, "A valid Growing Season Year from " & l_min & " to " & l_max & " must be entered")
                        Return False
                    End If

                Else
                    m_year = CInt(l_data)
                End If

            End If
        End If
        error_Detail.SetError(text_GrowingSeasonYear, "")
        Return True
    End Function

    ''' <summary>
    ''' On a valid combo, SelectedValue is stored in m_seasonID for later use. A missing season is
    ''' reported only while m_organisation is set, and the whole check is skipped when a lab result
    ''' is attached.
    ''' </summary>
    Private Function validateGrowingSeasonSeason() As Boolean
        If Not m_labTestPreloggedUtil.AttachedLabResult Then
            If Data.DataUtil.validateCombo(combo_GrowingSeasonSeason, False) Then
                m_seasonID = CInt(combo_GrowingSeasonSeason.SelectedValue)
            Else
                If Not m_organisation Is Nothing Then
                    error_Detail.SetError(combo_GrowingSeasonSeason, "Season not selected")
                    Return False
                End If
            End If
        End If
        error_Detail.SetError(combo_GrowingSeasonSeason, "")
        Return True
    End Function

    ''' <summary>
    ''' The decimal validators from here to the manure rates share one pattern. Each calls
    ''' validateDecimal with three True flags, selects the text and sets a message on failure, and
    ''' clears the message on success.
    ''' </summary>
    Private Function validateSampleDepthFrom() As Boolean
        If Not m_dataUtil.validateDecimal(text_SampleDepthFrom.Text, True, True, True) Then
            text_SampleDepthFrom.SelectAll()
            error_Detail.SetError(text_SampleDepthFrom, "A valid Sample Depth From must be entered")
            Return False
        Else
            error_Detail.SetError(text_SampleDepthFrom, "")
            Return True
        End If
    End Function

    Private Function validateSampleDepthTo() As Boolean
        If Not m_dataUtil.validateDecimal(text_SampleDepthTo.Text, True, True, True) Then
            text_SampleDepthTo.SelectAll()
            error_Detail.SetError(text_SampleDepthTo, "A valid Sample Depth To must be entered")
            Return False
        Else
            error_Detail.SetError(text_SampleDepthTo, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' The grain-tab checks reuse the same messages as the surface depth checks, so the error text
    ''' alone does not show which tab failed; the error icon's position does.
    ''' </summary>
    Private Function validateGrainSampleDepthFrom() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainSampleDepthFrom.Text, True, True, True) Then
            text_GrainSampleDepthFrom.SelectAll()
            error_Detail.SetError(text_GrainSampleDepthFrom, "A valid Sample Depth From must be entered")
            Return False
        Else
            error_Detail.SetError(text_GrainSampleDepthFrom, "")
            Return True
        End If
    End Function

    Private Function validateGrainSampleDepthTo() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainSampleDepthTo.Text, True, True, True) Then
            text_GrainSampleDepthTo.SelectAll()
            error_Detail.SetError(text_GrainSampleDepthTo, "A valid Sample Depth To must be entered")
            Return False
        Else
            error_Detail.SetError(text_GrainSampleDepthTo, "")
            Return True
        End If
    End Function

    Private Function validateGrainBulkDensity() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainBulkDensity.Text, True, True, True) Then
            text_GrainBulkDensity.SelectAll()
            error_Detail.SetError(text_GrainBulkDensity, "A valid Bulk Density must be entered")
            Return False
        Else
            error_Detail.SetError(text_GrainBulkDensity, "")
            Return True
        End If
    End Function

    Private Function validateGrainTargetYield() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainTargetYield.Text, True, True, True) Then
            text_GrainTargetYield.SelectAll()
            error_Detail.SetError(text_GrainTargetYield, "A valid Target Yield must be entered")
            Return False
        Else
            error_Detail.SetError(text_GrainTargetYield, "")
            Return True
        End If
    End Function

    Private Function validateGrainTargetProtein() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainTargetProtein.Text, True, True, True) Then
            text_GrainTargetProtein.SelectAll()
            error_Detail.SetError(text_GrainTargetProtein, "A valid Target Protein must be entered")
            Return False
        Else
            error_Detail.SetError(text_GrainTargetProtein, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' The cotton depth, density and yield checks follow the same pattern against the cotton-tab
    ''' text boxes.
    ''' </summary>
    Private Function validateCottonSampleDepthFrom() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonSampleDepthFrom.Text, True, True, True) Then
            text_CottonSampleDepthFrom.SelectAll()
            error_Detail.SetError(text_CottonSampleDepthFrom, "A valid Sample Depth From must be entered")
            Return False
        Else
            error_Detail.SetError(text_CottonSampleDepthFrom, "")
            Return True
        End If
    End Function

    Private Function validateCottonSampleDepthTo() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonSampleDepthTo.Text, True, True, True) Then
            text_CottonSampleDepthTo.SelectAll()
            error_Detail.SetError(text_CottonSampleDepthTo, "A valid Sample Depth To must be entered")
            Return False
        Else
            error_Detail.SetError(text_CottonSampleDepthTo, "")
            Return True
        End If
    End Function

    Private Function validateCottonBulkDensity() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonBulkDensity.Text, True, True, True) Then
            text_CottonBulkDensity.SelectAll()
            error_Detail.SetError(text_CottonBulkDensity, "A valid Bulk Density must be entered")
            Return False
        Else
            error_Detail.SetError(text_CottonBulkDensity, "")
            Return True
        End If
    End Function

    Private Function validateCottonTargetYield() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonTargetYield.Text, True, True, True) Then
            text_CottonTargetYield.SelectAll()
            error_Detail.SetError(text_CottonTargetYield, "A valid Target Yield must be entered")
            Return False
        Else
            error_Detail.SetError(text_CottonTargetYield, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' OrElse ensures CLng runs only after validateLong has accepted the text, so non-numeric input
    ''' never reaches the conversion. Values above 100 are rejected explicitly. On success the
    ''' post-plant box is set to the remainder, so 35 gives 65. On failure it is reset to "0".
    ''' </summary>
    Private Function validateCottonNAppliedPreplant() As Boolean
        'validate Cotton N Applied Preplant
        '(total n applied in preplant AND plant-band applications
        'taken as a percentage of the overall Nitrogen applied pre and post planting)
        If Not m_dataUtil.validateLong(text_cottonNAppliedPreplant.Text, True, True) OrElse CLng(text_cottonNAppliedPreplant.Text) > 100 Then
            text_cottonNAppliedPreplant.SelectAll()
            error_Detail.SetError(text_cottonNAppliedPreplant, "A valid N applied Preplant must be entered (0-100)")

            text_cottonNAppliedPostplant.Text = "0"

            Return False

        Else
            ' convInteger falls back to 0, so unconvertible text would give a post-plant value of
            ' 100.
            text_cottonNAppliedPostplant.Text = CStr(100 - Data.DataUtil.convInteger(text_cottonNAppliedPreplant.Text, 0))
            error_Detail.SetError(text_cottonNAppliedPreplant, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' These are four identical manure-rate checks, one for each PUm text box, and they differ only
    ''' in the control they validate and mark.
    ''' </summary>
    Private Function validatePUm1ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm1ManureRate.Text, True, True, True) Then
            text_PUm1ManureRate.SelectAll()
            error_Detail.SetError(text_PUm1ManureRate, "A valid Manure Rate To must be entered")
            Return False
        Else
            error_Detail.SetError(text_PUm1ManureRate, "")
            Return True
        End If
    End Function

    Private Function validatePUm2ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm2ManureRate.Text, True, True, True) Then
            text_PUm2ManureRate.SelectAll()
            error_Detail.SetError(text_PUm2ManureRate, "A valid Manure Rate To must be entered")
            Return False
        Else
            error_Detail.SetError(text_PUm2ManureRate, "")
            Return True
        End If
    End Function

    Private Function validatePUm3ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm3ManureRate.Text, True, True, True) Then
            text_PUm3ManureRate.SelectAll()
            error_Detail.SetError(text_PUm3ManureRate, "A valid Manure Rate To must be entered")
            Return False
        Else
            error_Detail.SetError(text_PUm3ManureRate, "")
            Return True
        End If
    End Function

    Private Function validatePUm4ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm4ManureRate.Text, True, True, True) Then
            text_PUm4ManureRate.SelectAll()
            error_Detail.SetError(text_PUm4ManureRate, "A valid Manure Rate To must be entered")
            Return False
        Else
            error_Detail.SetError(text_PUm4ManureRate, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Takes Object, so Text, SelectAll and the SetError argument are resolved late-bound at run
    ''' time. A control without these members raises an error only when this runs. The check uses
    ''' validateDouble with flags True, False.
    ''' </summary>
    Private Function validateGPSCoordinate(ByVal myObj As Object) As Boolean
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
    ''' Blank barcodes are skipped. The first occurrence of each barcode goes into the Hashtable and
    ''' gets showBarcodeMatchRow. Each later repeat has its Status set to "Duplicate" and adds a
    ''' message line. For example, A, B, A, A gives two "Barcode 'A' is duplicated" lines joined by
    ''' CRLF, marks the third and fourth rows, and leaves the first A unmarked.
    ''' </summary>
    Private Function validateBarcodes(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim error_str As String = Nothing 'declare as null so we can check for error
        Dim start_str As String = Nothing 'declare as null so on the first concat. we don't get crlfs at the start of the msg
        Dim barCodes As New Hashtable
        Dim c As Integer
        Dim row As C1.Win.C1FlexGrid.Row

        For c = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1
            row = grid_AssociatedProfile.Rows(c)
            Dim barCode As String = row.Item("BarCode")

            If Not Data.DataUtil.isBlank(barCode) Then
                If barCodes.ContainsKey(barCode) Then
                    error_str = error_str & start_str & "Barcode '" & barCode & "' is duplicated"
                    start_str = vbCrLf
                    row.Item("Status") = "Duplicate"
                Else
                    barCodes.Add(barCode, Nothing)
                    showBarcodeMatchRow(row)
                End If
            End If

        Next

        ' error_str stays Nothing unless at least one duplicate was found, which is how success is
        ' told apart from failure.
        If Not error_str Is Nothing Then
            error_Detail.SetError(grid_AssociatedProfile, (error_str))
            Return False
        Else

            error_Detail.SetError(grid_AssociatedProfile, "")
            Return True

        End If
    End Function

    ''' <summary>
    ''' Rebuilds the dropdown lists on columns 6, 7 and 9 of both grids by column index, so
    ''' reordering grid columns would attach the lists to the wrong fields. Evaluations are listed
    ''' with True for the surface grid and False for the samples grid. In C1FlexGrid a ComboList of
    ''' "..." gives the cell an ellipsis button instead of a list.
    ''' </summary>
    Private Sub drawGridCombo()
        'Reset column ComboLists
        grid_SurfaceSample.Cols(6).ComboList = listAssociatedProducts("")
        grid_SurfaceSample.Cols(7).ComboList = listEvaluations("", True)
        grid_SurfaceSample.Cols(9).ComboList = "..."

        grid_Samples.Cols(6).ComboList = listAssociatedProducts("")
        grid_Samples.Cols(7).ComboList = listEvaluations("", False)
        grid_Samples.Cols(9).ComboList = "..."

    End Sub
End Class
