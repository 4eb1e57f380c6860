' Validation and list handling for the pre-logged lab test detail form. Most validate functions
' check one input control through DataUtil or m_dataUtil. On failure each sets an error on
' error_Detail and returns False; on success it clears that error and returns True, so the caller
' can combine the results. Several of them skip their check when
' m_labTestPreloggedUtil.AttachedLabResult is set, or when m_organisation is Nothing, and then
' still return True. Some also write form state as a side effect, such as m_year, m_seasonID, the
' GPS fields and the postplant nitrogen text. The paddock buttons move ValueAndText items between
' two list boxes.
Imports SoilMate.Data
Imports SoilMate.Linq


Partial Public Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two model sections the form validates separately, each with its own grain or cotton controls
    ''' and associated-profile grid.
    ''' </summary>
    Private Enum Models
        Grain
        Cotton
    End Enum

    ''' <summary>
    ''' Explicit values start at 1, so no member maps to the default value 0.
    ''' </summary>
    Public Enum CROP_TYPE
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum

    Public Enum CROP_CLASS
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum

    'Summary:
    'The fields have to be arranged in the order they are: Soybean, Peanut, Cowpea, Lablab
    'as that is the order in which they are displayed in the grids  
    Public Enum LEGUMES
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region " District "

    ''' <summary>
    ''' Shows the yield potential of the newly chosen district, or clears it when the district is
    ''' not found.
    ''' </summary>
    Private Sub combo_District_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_District.SelectedIndexChanged
        Dim linqDB As New SoilMate_LinqDataContext(g_connectionString)

        Dim districtId As Integer = 0
        ' The first element of the selected item is taken as the SugarDistrictID, which assumes
        ' the combo is bound to row-like items.
        districtId = combo_District.SelectedItem(0)

        ' FirstOrDefault yields Nothing when no district row matches, which the branch below
        ' handles.
        Dim district As SoilMate.Linq.Ref_SugarDistrict = (From x In linqDB.Ref_SugarDistricts Where x.SugarDistrictID = districtId Select x).FirstOrDefault

        If Not district Is Nothing Then
            text_DYP.Text = district.YieldPotential
        Else
            text_DYP.Text = ""
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Pairs a stored value with display text, so list boxes can hold paddocks while showing only a
    ''' readable label.
    ''' </summary>
    Public Class ValueAndText
        Private _value As Object
        Private _text As String

        Public Sub New(value As Object, text As String)
            _value = value
            _text = text
        End Sub

        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property

        ''' <summary>
        ''' This function overrides the tostring function for this class
        ''' </summary>
        Public Overrides Function ToString() As String
            ' Returning the text makes a ListBox display the label rather than the type name when
            ' it shows this item.
            Return _text
        End Function
    End Class

#Region " Paddocks"

    ''' <summary>
    ''' Moves the selected paddock from the available list to the selected list.
    ''' </summary>
    Private Sub button_SelectPaddock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_SelectPaddock.Click

        If lbxPaddocks.SelectedItems.Count > 0 Then
            Dim selectedIndex As Integer? = lbxPaddocks.SelectedIndex
            ' The moved item is rebuilt from the old item's value and text. Those members are read
            ' late-bound through the untyped Items collection.
            lbxSelectedPaddocks.Items.Add(New ValueAndText(lbxPaddocks.Items(selectedIndex.Value).value, lbxPaddocks.Items(selectedIndex.Value).text))
            lbxPaddocks.Items.RemoveAt(selectedIndex.Value)

            ' Select is left enabled only while paddocks remain to pick. Deselect is always
            ' enabled afterwards because the target list now holds at least one item.
            If lbxPaddocks.Items.Count > 0 Then
                button_SelectPaddock.Enabled = True
            Else
                button_SelectPaddock.Enabled = False
            End If

            'Enable the Deselect button
            button_DeselectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical, "Paddock")
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the select handler: returns a selected paddock to the available list and keeps
    ''' both buttons' enabled states consistent.
    ''' </summary>
    Private Sub button_DeselectPaddock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_DeselectPaddock.Click

        If lbxSelectedPaddocks.SelectedItems.Count > 0 Then
            Dim selectedIndex As Integer? = lbxSelectedPaddocks.SelectedIndex
            lbxPaddocks.Items.Add(New ValueAndText(lbxSelectedPaddocks.Items(selectedIndex.Value).value, lbxSelectedPaddocks.Items(selectedIndex.Value).text))
            lbxSelectedPaddocks.Items.RemoveAt(selectedIndex.Value)

            ' Deselect stays enabled only while selected paddocks remain. Select is re-enabled
            ' because the available list has just gained an item.
            If lbxSelectedPaddocks.Items.Count > 0 Then
                button_DeselectPaddock.Enabled = True
            Else
                button_DeselectPaddock.Enabled = False
            End If

            'Enable the Select button
            button_SelectPaddock.Enabled = True
        Else
            MsgBox("Please select a paddock.", MsgBoxStyle.Critical, "Paddock")
        End If
    End Sub

#End Region

#Region " Validation "

    Private Function validateDescription() As Boolean
        If (Not DataUtil.validateString(text_Description.Text, False)) Then
            ' Selecting all the text lets the user retype the field at once after the error
            ' appears.
            text_Description.SelectAll()
            error_Detail.SetError(text_Description, "A Description must be entered" + Microsoft.VisualBasic.vbCrLf + m_dataUtil.LastError)
            Return False
        End If

        error_Detail.SetError(text_Description, "")
        Return True
    End Function

    Private Function validateBarcode() As Boolean
        ' The grid errors are cleared first because validateBarcodes seeds its duplicate check
        ' with this barcode. A change here can make an earlier duplicate error on either grid
        ' stale.
        error_Detail.SetError(grid_GrainAssociatedProfile, "")
        error_Detail.SetError(grid_CottonAssociatedProfile, "")

        If (Not DataUtil.validateString(text_Barcode.Text, False)) Then
            text_Barcode.SelectAll()
            error_Detail.SetError(text_Barcode, "A Barcode must be entered" + Microsoft.VisualBasic.vbCrLf + m_dataUtil.LastError)
            ' The match label is blanked so it does not show a result for a barcode that is no
            ' longer valid.
            Me.label_BarcodeMatch.Text = ""
            Return False
        End If

        Me.showBarcodeMatch()

        error_Detail.SetError(text_Barcode, "")
        Return True
    End Function

    Private Function validateFarmPaddock() As Boolean
        'Prevent validation if attached to a LabResult
        If Not Me.m_labTestPreloggedUtil.AttachedLabResult Then

            If Not DataUtil.validateCombo(combo_PaddockSection, False) Then
                If m_paddock Is Nothing Then
                    error_Detail.SetError(Me.text_Farm, "A Farm/Paddock must be selected.")
                    Return False
                End If
            End If

        End If

        error_Detail.SetError(Me.text_Farm, "")
        Return True
    End Function

    Private Function validatePurchaseOrder() As Boolean
        If Not DataUtil.validateString(txtPurchaseOrderNo.Text, False) Then
            txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(txtPurchaseOrderNo, "A Purchase Order number must be entered." + Microsoft.VisualBasic.vbCrLf + m_dataUtil.LastError)
            Return False
        End If

        error_Detail.SetError(txtPurchaseOrderNo, "")
        Return True
    End Function

    Private Function validateLaboratory() As Boolean
        'Prevent validation if attached to a LabResult
        If Not Me.m_labTestPreloggedUtil.AttachedLabResult Then

            If Not DataUtil.validateCombo(cboLaboratory, False) Then
                ' The combo check alone is not decisive: the error is raised only if SelectedIndex
                ' is also 0 or less, so index 0 counts as no selection.
                If cboLaboratory.SelectedIndex <= 0 Then
                    error_Detail.SetError(cboLaboratory, "A Laboratory must be selected.")
                    Return False
                End If
            End If

        End If

        error_Detail.SetError(cboLaboratory, "")
        Return True
    End Function

    Private Function validateProduct() As Boolean
        If Not Me.m_labTestPreloggedUtil.AttachedLabResult Then

            If Not DataUtil.validateCombo(cboProduct, False) Then
                If cboProduct.SelectedIndex <= 0 Then
                    error_Detail.SetError(cboProduct, "A product must be selected")
                    Return False
                End If
            End If

        End If

        error_Detail.SetError(cboProduct, "")
        Return True
    End Function

    ''' <summary>
    ''' Checks that the year parses as a whole number and lies in the range of 1970 to ten years
    ''' past the current year. Only a year inside that range is copied into m_year.
    ''' </summary>
    Private Function validateGrowingSeasonYear() As Boolean
        If Not Me.m_labTestPreloggedUtil.AttachedLabResult Then

            If m_dataUtil.validateLong(text_GrowingSeasonYear.Text, False, True) Then
                Dim lyear As Long = CLng(text_GrowingSeasonYear.Text)
                Dim minLabYear As Long = 1970
                Dim maxLabYear As Long = Now.Year + 10
                ' For example, 1969 or a year eleven past the current one fails the range test.
                ' When m_organisation is Nothing, the failure is not reported, the error is
                ' cleared, True is returned, and m_year keeps its previous value.
                If lyear < minLabYear Or lyear > maxLabYear Then
                    If Not m_organisation Is Nothing Then
                        error_Detail.SetError(text_GrowingSeasonYear, "A valid Growing Season Year from " & minLabYear & " to " & maxLabYear & " must be entered")
                        Return False
                    End If
                Else
                    m_year = CInt(lyear)
                End If
            Else
                If Not m_organisation Is Nothing Then
                    text_GrowingSeasonYear.SelectAll()
                    error_Detail.SetError(text_GrowingSeasonYear, "A valid Growing Season Year must be entered")
                    Return False
                End If
            End If

        End If

        error_Detail.SetError(text_GrowingSeasonYear, "")
        Return True
    End Function

    ''' <summary>
    ''' A valid season selection is stored in m_seasonID. A missing one is an error only when
    ''' m_organisation is set.
    ''' </summary>
    Private Function validateGrowingSeasonSeason() As Boolean
        If Not Me.m_labTestPreloggedUtil.AttachedLabResult Then

            If DataUtil.validateCombo(combo_GrowingSeasonSeason, False) Then
                m_seasonID = combo_GrowingSeasonSeason.SelectedValue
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
    ''' The depth, bulk density, target and manure-rate validators below all use this same decimal
    ''' check with identical flags. They differ only in the control and the message.
    ''' </summary>
    Private Function validateSampleDepthFrom() As Boolean
        If Not m_dataUtil.validateDecimal(text_SampleDepthFrom.Text, True, True, True) Then
            text_SampleDepthFrom.SelectAll()
            error_Detail.SetError(text_SampleDepthFrom, "A valid Sample Depth From must be entered")
            Return False
        End If

        error_Detail.SetError(text_SampleDepthFrom, "")
        Return True
    End Function

    Private Function validateSampleDepthTo() As Boolean
        If Not m_dataUtil.validateDecimal(text_SampleDepthTo.Text, True, True, True) Then
            text_SampleDepthTo.SelectAll()
            error_Detail.SetError(text_SampleDepthTo, "A valid Sample Depth To must be entered")
            Return False
        End If

        error_Detail.SetError(text_SampleDepthTo, "")
        Return True
    End Function

#Region "Grain"

    ''' <summary>
    ''' Grain-section counterpart of the sample depth check, run against the grain controls.
    ''' </summary>
    Private Function validateGrainSampleDepthFrom() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainSampleDepthFrom.Text, True, True, True) Then
            text_GrainSampleDepthFrom.SelectAll()
            error_Detail.SetError(text_GrainSampleDepthFrom, "A valid Sample Depth From must be entered")
            Return False
        End If

        error_Detail.SetError(text_GrainSampleDepthFrom, "")
        Return True
    End Function

    Private Function validateGrainSampleDepthTo() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainSampleDepthTo.Text, True, True, True) Then
            text_GrainSampleDepthTo.SelectAll()
            error_Detail.SetError(text_GrainSampleDepthTo, "A valid Sample Depth To must be entered")
            Return False
        End If

        error_Detail.SetError(text_GrainSampleDepthTo, "")
        Return True
    End Function

    Private Function validateGrainBulkDensity() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainBulkDensity.Text, True, True, True) Then
            text_GrainBulkDensity.SelectAll()
            error_Detail.SetError(text_GrainBulkDensity, "A valid Bulk Density must be entered")
            Return False
        End If

        error_Detail.SetError(text_GrainBulkDensity, "")
        Return True
    End Function

    Private Function validateGrainTargetYield() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainTargetYield.Text, True, True, True) Then
            text_GrainTargetYield.SelectAll()
            error_Detail.SetError(text_GrainTargetYield, "A valid Target Yield must be entered")
            Return False
        End If

        error_Detail.SetError(text_GrainTargetYield, "")
        Return True
    End Function

    Private Function validateGrainTargetProtein() As Boolean
        If Not m_dataUtil.validateDecimal(text_GrainTargetProtein.Text, True, True, True) Then
            text_GrainTargetProtein.SelectAll()
            error_Detail.SetError(text_GrainTargetProtein, "A valid Target Protein must be entered")
            Return False
        End If

        error_Detail.SetError(text_GrainTargetProtein, "")
        Return True
    End Function


#End Region

#Region "Cotton"

    ''' <summary>
    ''' Cotton-section counterpart of the sample depth check, run against the cotton controls.
    ''' </summary>
    Private Function validateCottonSampleDepthFrom() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonSampleDepthFrom.Text, True, True, True) Then
            text_CottonSampleDepthFrom.SelectAll()
            error_Detail.SetError(text_CottonSampleDepthFrom, "A valid Sample Depth From must be entered")
            Return False
        End If

        error_Detail.SetError(text_CottonSampleDepthFrom, "")
        Return True
    End Function

    Private Function validateCottonSampleDepthTo() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonSampleDepthTo.Text, True, True, True) Then
            text_CottonSampleDepthTo.SelectAll()
            error_Detail.SetError(text_CottonSampleDepthTo, "A valid Sample Depth To must be entered")
            Return False
        End If

        error_Detail.SetError(text_CottonSampleDepthTo, "")
        Return True
    End Function

    Private Function validateCottonBulkDensity() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonBulkDensity.Text, True, True, True) Then
            text_CottonBulkDensity.SelectAll()
            error_Detail.SetError(text_CottonBulkDensity, "A valid Bulk Density must be entered")
            Return False
        End If

        error_Detail.SetError(text_CottonBulkDensity, "")
        Return True
    End Function

    Private Function validateCottonTargetYield() As Boolean
        If Not m_dataUtil.validateDecimal(text_CottonTargetYield.Text, True, True, True) Then
            text_CottonTargetYield.SelectAll()
            error_Detail.SetError(text_CottonTargetYield, "A valid Target Yield must be entered")
            Return False
        End If

        error_Detail.SetError(text_CottonTargetYield, "")
        Return True
    End Function

    ''' <summary>
    ''' Accepts a whole number up to 100 as a percentage and writes the remainder into the postplant
    ''' box. For example, 30 gives a postplant value of 70.
    ''' </summary>
    Private Function validateCottonNAppliedPreplant() As Boolean
        ' OrElse stops CLng from running on text that failed to parse.
        If Not m_dataUtil.validateLong(text_cottonNAppliedPreplant.Text, True, True) OrElse CLng(text_cottonNAppliedPreplant.Text) > 100 Then
            text_cottonNAppliedPreplant.SelectAll()
            error_Detail.SetError(text_cottonNAppliedPreplant, "A valid N applied Preplant must be entered (0-100)")
            ' Postplant is forced to 0 whenever preplant is rejected, so the pair never shows a
            ' split derived from bad input.
            text_cottonNAppliedPostplant.Text = "0"
            Return False
        End If

        text_cottonNAppliedPostplant.Text = CStr(100 - DataUtil.convInteger(text_cottonNAppliedPreplant.Text, 0))
        error_Detail.SetError(text_cottonNAppliedPreplant, "")
        Return True
    End Function

#End Region

#Region "Manure"

    ''' <summary>
    ''' The four manure-rate validators are identical apart from the row of controls they check.
    ''' </summary>
    Private Function validatePUm1ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm1ManureRate.Text, True, True, True) Then
            text_PUm1ManureRate.SelectAll()
            error_Detail.SetError(text_PUm1ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm1ManureRate, "")
        Return True
    End Function

    Private Function validatePUm2ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm2ManureRate.Text, True, True, True) Then
            text_PUm2ManureRate.SelectAll()
            error_Detail.SetError(text_PUm2ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm2ManureRate, "")
        Return True
    End Function

    Private Function validatePUm3ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm3ManureRate.Text, True, True, True) Then
            text_PUm3ManureRate.SelectAll()
            error_Detail.SetError(text_PUm3ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm3ManureRate, "")
        Return True
    End Function

    Private Function validatePUm4ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm4ManureRate.Text, True, True, True) Then
            text_PUm4ManureRate.SelectAll()
            error_Detail.SetError(text_PUm4ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm4ManureRate, "")
        Return True
    End Function

#End Region

#Region "GPS Coordinates"

    ''' <summary>
    ''' Validates the typed coordinates against the chosen datum, grid and format. It then rewrites
    ''' the boxes in the canonical format, or blanks them when there are no coordinates.
    ''' </summary>
    Private Function validateGPSCoordinate() As Boolean

        Dim errorMessage As String = Nothing

        ' If any of the three GPS selections is missing, the function fails without setting an
        ' error, because the coordinates cannot be interpreted.
        If Me.m_GPSDatumItem Is Nothing OrElse Me.m_GPSGridItem Is Nothing OrElse Me.m_GPSFormatItem Is Nothing Then
            Return False
        End If

        ' The call receives m_GPSCoords, m_latitudeGPS and m_longitudeGPS along with errorMessage,
        ' and the code below relies on them after a successful check.
        If Not GPSHelper.ValidateLabCoordinates(text_LatitudeGPS.Text, text_LongitudeGPS.Text, text_EastingNorthingZone.Text, _
                                                m_GPSDatumItem.Datum, m_GPSGridItem.Grid, m_GPSFormatItem.GPSFormat, _
                                                m_GPSCoords, m_latitudeGPS, m_longitudeGPS, errorMessage) Then
            'GPS Coordinates are invalid
            error_Detail.SetError(Me.text_LatitudeGPS, errorMessage)
            ' The same message is attached to both boxes, since a failure may come from either
            ' value or from their combination.
            error_Detail.SetError(Me.text_LongitudeGPS, errorMessage)
            Return False
        End If

        error_Detail.SetError(Me.text_LatitudeGPS, "")
        error_Detail.SetError(Me.text_LongitudeGPS, "")

        ' m_GPSCoords decides whether the latitude and longitude just produced are rendered back
        ' into the boxes or the boxes are emptied.
        If Me.m_GPSCoords Then
            Dim latitudeGPS, longitudeGPS, eastingNorthingZone As String
            latitudeGPS = Nothing
            longitudeGPS = Nothing
            eastingNorthingZone = Nothing

            GPSHelper.getGPSValues(m_latitudeGPS, m_longitudeGPS, m_GPSDatumItem.Datum, m_GPSGridItem.Grid, m_GPSFormatItem.GPSFormat, latitudeGPS, longitudeGPS, eastingNorthingZone)
            Me.text_LatitudeGPS.Text = latitudeGPS
            Me.text_LongitudeGPS.Text = longitudeGPS

            ' The zone box is overwritten only for the easting/northing format. In other formats
            ' the box stays disabled and its text is left as it was.
            Select Case Me.m_GPSFormatItem.GPSFormat
                Case GPSHelper.GPSFormats.EastingNorthing
                    Me.text_EastingNorthingZone.Text = eastingNorthingZone
                Case Else
                    'Do Nothing since there is a disabled value on the screen.
            End Select


        Else
            Me.text_LatitudeGPS.Text = ""
            Me.text_LongitudeGPS.Text = ""
            ' With no coordinates, the zone box shows N/A instead of being left blank.
            Me.text_EastingNorthingZone.Text = "N/A"
        End If

        Return True
    End Function

#End Region


    ''' <summary>
    ''' Checks one associated-profile grid for barcodes repeated within the grid or matching the
    ''' main barcode. Each repeat is flagged and all of them are reported in one error on the grid.
    ''' </summary>
    Private Function validateBarcodes(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim errorMessage As String = Nothing
        Dim sep As String = Nothing

        Dim hashBarcodes As New Hashtable
        ' Seeding the table with the main barcode makes any grid row that repeats it count as a
        ' duplicate.
        hashBarcodes.Add(Me.text_Barcode.Text, Nothing)

        With grid_AssociatedProfile
            ' Starts below the fixed header rows, so only data rows are checked.
            For idRow As Integer = .Rows.Fixed To .Rows.Count - 1
                Dim row As C1.Win.C1FlexGrid.Row = .Rows(idRow)
                Dim barcode As String = row("BarCode")

                ' Blank barcodes are skipped, so any number of empty rows are allowed.
                If Not DataUtil.isBlank(barcode) Then

                    ' The first occurrence is kept and marked by showBarcodeMatchRow. Each later
                    ' repeat gets Status "Duplicate" and one message line. For example, with main
                    ' barcode A and rows B, A, B, the second and third rows are flagged and the
                    ' message has two lines.
                    If hashBarcodes.ContainsKey(barcode) Then
                        errorMessage += sep + "Barcode '" & barcode & "' is duplicated"
                        ' sep starts as Nothing, so the first message gets no leading line break
                        ' and each later one goes on a new line.
                        sep = vbCrLf
                        row("Status") = "Duplicate"
                    Else
                        hashBarcodes.Add(barcode, Nothing)
                        Me.showBarcodeMatchRow(row)
                    End If

                End If
            Next

            ' errorMessage stays Nothing only when no duplicate was found. That is what separates
            ' success from failure here.
            If Not errorMessage Is Nothing Then
                error_Detail.SetError(grid_AssociatedProfile, errorMessage)
                Return False
            End If

            error_Detail.SetError(grid_AssociatedProfile, "")
        End With

        Return True
    End Function

#End Region

End Class
