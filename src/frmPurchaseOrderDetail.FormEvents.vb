' Runs the purchase order detail form's events and lookups: on load it adds the "bin" grid style,
' fills the combos and loads the order item, and it also shows GPS data, picks paddocks and
' locations, and sets nitrogen efficiency inputs. displayGPS stores the coordinate system in the
' shared m_GPSDatumItem, m_GPSGridItem and m_GPSFormatItem fields, then converts the item's stored
' coordinates for display. setMyLocation sets the shared m_location, and getHarvestIndex reads it
' to look up efficiency rows. The in-crop checkbox and the growth stage combo both end by
' refreshing the nitrogen efficiency defaults.
Imports SoilMate.Data
Imports SoilMate.Data.PurchaseOrder
Imports SoilMate.Linq
Imports System.Data.Linq.SqlClient
Imports C1.Win.C1FlexGrid

Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

#Region "Form"
    ''' <summary>
    ''' Pairs each paddock ID with a label "Paddock [Organisation - Farm]", ordered by paddock name;
    ''' ToList runs the query against _smDB.
    ''' </summary>
    Private Sub setPaddockList()
        Dim l_collection = From x In _smDB.Paddocks Order By x.PaddockName Select x.PaddockID, PaddockDtl = String.Concat(x.PaddockName, " [", x.Farm.Organisation.OrganisationName, " - ", x.Farm.FarmName, "]")
        Dim l_paddtab = l_collection.ToList
    End Sub

    ''' <summary>
    ''' pPOItem is read outside the Try at the AdditionalGPS check, so callers pass a real item even
    ''' though the parameter is optional.
    ''' </summary>
    Private Sub displayGPS(Optional ByVal pPOItem As PurchaseOrderItem = Nothing)
        Dim l_LT As Linq.LabTest = Nothing
        Call GPSHelper.GetGPSCoordinateSystem(l_LT, m_GPSDatumItem, m_GPSGridItem, m_GPSFormatItem)
        text_Datum.Text = m_GPSDatumItem.ToString
        text_Grid.Text = m_GPSGridItem.ToString
        text_Format.Text = m_GPSFormatItem.ToString

        Dim l_latitude As String = Nothing
        Dim l_longitude As String = Nothing
        Dim l_easting As String = Nothing
        ' A conversion failure is swallowed, which leaves all three outputs Nothing; the fallback
        ' below then fills the boxes.
        Try
            Call GPSHelper.getGPSValues(pPOItem.LatitudeGPS, pPOItem.LongitudeGPS, m_GPSDatumItem.Datum, m_GPSGridItem.Grid, m_GPSFormatItem.GPSFormat, l_latitude, l_longitude, l_easting)
        Catch ex As Exception
        End Try
        text_LatitudeGPS.Text = l_latitude
        text_LongitudeGPS.Text = l_longitude

        ' In Easting/Northing format the latitude box shows northing, the third output goes to the
        ' zone box, the datum is locked and the grid is editable; every other format reverses
        ' this.
        Select Case m_GPSFormatItem.GPSFormat
            Case GPSHelper.GPSFormats.EastingNorthing
                lbl_LatitudeGPS.Text = "Northing"
                lbl_LongitudeGPS.Text = "Easting"
                text_EastingNorthingZone.Enabled = True
                text_EastingNorthingZone.Text = l_easting
                text_Datum.Enabled = False
                text_Grid.Enabled = True
            Case Else
                lbl_LatitudeGPS.Text = "Latitude"
                lbl_LongitudeGPS.Text = "Longitude"
                text_EastingNorthingZone.Enabled = False
                text_EastingNorthingZone.Text = "N/A"
                text_Datum.Enabled = True
                text_Grid.Enabled = False
        End Select

        ' In VB a Nothing string equals "", so both an empty result and a failed conversion fall
        ' back to the last values saved under this form's name.
        If l_latitude = "" Then
            text_LatitudeGPS.Text = GetSetting(ApplicationTitle(), Me.Name, "LatitudeGPS", "")
            text_LongitudeGPS.Text = GetSetting(ApplicationTitle(), Me.Name, "LongitudeGPS", "")
        End If

        If pPOItem.AdditionalGPS IsNot Nothing Then
            ' With N extra points the grid gets N + 2 rows; if it has one fixed row, 3 points give
            ' 5 rows, rows 1 to 3 are filled and row 4 stays blank.
            grid_GPS.Rows.Count = pPOItem.AdditionalGPS.Count + 2
            Dim l_row = grid_GPS.Rows.Fixed
            For Each l_point As Data.PurchaseOrder.GPSPoint In pPOItem.AdditionalGPS
                Dim l_gridRow = grid_GPS.Rows(l_row)
                l_gridRow("latitude") = l_point.Latitude
                l_gridRow("longitude") = l_point.Longitude
                ' Column 1 of each filled row gets the "bin" icon style, which must already exist,
                ' so Load creates it before loadPOItem runs.
                Call setCellStyle(l_gridRow.Index, 1, "bin")
                l_row = l_row + 1
            Next
        Else
            grid_GPS.Rows.Count = 2
        End If
    End Sub

    ''' <summary>
    ''' Applies a named grid style to one cell; the name must match a style in grid_GPS.Styles.
    ''' </summary>
    Private Sub setCellStyle(ByVal pRow As Integer, ByVal pCol As Integer, ByVal pStyle As String)
        Dim cr As CellRange = grid_GPS.GetCellRange(pRow, pCol)
        cr.Style = grid_GPS.Styles(pStyle)
    End Sub
    Private Sub btnXCancel_Click(sender As Object, e As EventArgs) Handles btnXCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Form Events"
    ''' <summary>
    ''' Order matters here: the style and season year are set before prepCombos and loadPOItem, and
    ''' the barcode save button is disabled last for limited-access users.
    ''' </summary>
    Private Sub frmPurchaseOrderDetail_Load(sender As Object, e As EventArgs) Handles Me.Load
        _cs = grid_GPS.Styles.Add("bin")
        _cs.BackgroundImage = CType(My.Resources.ResourceManager.GetObject("bin_icon"), Image)
        _cs.BackgroundImageLayout = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        txtSeasonYear.Text = m_POItem.SeasonYear
        Call prepCombos()
        loadPOItem()

        If g_currentUserLimitedAccess = True Then
            btnXSaveBarcode.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' SelectedExplorer and SelectedID are read before Dispose, and DoEvents lets the closed dialog
    ''' clear before the lookup runs.
    ''' </summary>
    Private Sub btnXFindPaddock_Click(sender As Object, e As EventArgs)
        Dim frm = New frmTreeSelection
        Dim l_selectedExplorerType As Data.Explorer = Nothing
        Dim l_id As Long
        Dim l_dr As DialogResult
        l_dr = frm.ShowDialog
        If l_dr = Windows.Forms.DialogResult.OK Then
            l_selectedExplorerType = frm.SelectedExplorer
            l_id = frm.SelectedID
        End If
        frm.Dispose()
        Application.DoEvents()

        If l_dr = Windows.Forms.DialogResult.OK And l_selectedExplorerType IsNot Nothing Then
            Call displayOrgSelection(l_id)
        End If

    End Sub
    ''' <summary>
    ''' m_PaddockID changes only if the paddock exists, so an unknown ID keeps the previous value.
    ''' </summary>
    Private Sub displayOrgSelection(ByVal pPaddockID As Integer)

        Dim l_paddock = (From x In _smDB.Paddocks Where x.PaddockID = pPaddockID Select x).FirstOrDefault
        If l_paddock IsNot Nothing Then
            m_PaddockID = pPaddockID
        End If
    End Sub

    ''' <summary>
    ''' On OK, adds the chosen ID with the label "Paddock [Organisation &gt; Farm]"; no duplicate
    ''' check is made, so picking the same paddock twice adds a second entry.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Dim l_paddock As New frmPaddockSelection
        Dim l_res As DialogResult = DialogResult.Cancel
        l_res = l_paddock.ShowDialog()
        If l_res = Windows.Forms.DialogResult.OK Then
            'Add the item to the list box
            Dim l_collection = (From x In _smDB.Paddocks Where x.PaddockID = l_paddock.SelectedID Select x, PadName = String.Concat(x.PaddockName, " [", x.Farm.Organisation.OrganisationName, " > ", x.Farm.FarmName, "]")).FirstOrDefault
            Dim l_itemG As New Data.ValueAndText(l_paddock.SelectedID, l_collection.PadName)
            Call lbxSelectedPaddocks.Items.Add(l_itemG)
        End If
    End Sub

    ''' <summary>
    ''' After confirmation only the item at SelectedIndex is removed, even when several items are
    ''' selected.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        If lbxSelectedPaddocks.SelectedItems.Count > 0 Then
            If MsgBox("Proceed to remove the selected paddock?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes Then
                Dim l_ind As Integer? = lbxSelectedPaddocks.SelectedIndex
                Call lbxSelectedPaddocks.Items.RemoveAt(l_ind)
            End If
        Else
            MsgBox("Please select a paddock to remove.", MsgBoxStyle.Critical, "Order")
        End If
    End Sub

    ''' <summary>
    ''' Checking enables the harvest index and uptake inputs (growth stage only if it has items) and
    ''' locks the override efficiency; unchecking does the reverse. getHarvestIndex is called for
    ''' its side effects on the text boxes, and its return value is discarded.
    ''' </summary>
    Private Sub chk_InCropN_CheckedChanged(sender As Object, e As EventArgs) Handles chk_InCropN.CheckedChanged
        If sender.checked Then
            text_HarvestIndex.Enabled = True
            text_UptakeEfficiency.Enabled = True

            If combo_growthStage.Items.Count > 0 Then
                combo_growthStage.Enabled = True
            Else
                combo_growthStage.Enabled = False
            End If

            Call getHarvestIndex(text_HarvestIndex.Text)
            text_OverrideNTransferEfficiency.Enabled = False
        Else
            text_HarvestIndex.Enabled = False
            text_UptakeEfficiency.Enabled = False
            combo_growthStage.Enabled = False
            text_OverrideNTransferEfficiency.Enabled = True
        End If

        Call displayNitrogenEfficienciesDefault(chk_InCropN.Checked)
    End Sub

    ''' <summary>
    ''' The query needs a numeric target protein and a chosen m_location. It takes the row with the
    ''' lowest GrainProtein at or above the target: for a target of 11.5 and rows 10, 12 and 13, row
    ''' 12 wins. The function returns NHarvestIndex*100 and sets uptake to
    ''' round(NFertUseEfficency*NHarvestIndex*100), so 0.6 and 0.75 give 45. The invariant culture
    ''' keeps a dot as the decimal point in the SQL.
    ''' </summary>
    Public Function getHarvestIndex(ByVal myHI As String) As Double?
        Dim l_dval As Double? = Nothing
        Dim l_sql As String = ""
        Dim l_dt As DataTable
        Dim l_dr As DataRow
        If text_GrainTargetProtein.Text <> "" And IsNumeric(text_GrainTargetProtein.Text) AndAlso m_location IsNot Nothing Then
            l_sql = "SELECT Top 1 * FROM CropLocationNEfficency"
            l_sql = l_sql & " WHERE CropLocationID = " & m_location.ID
            l_sql = l_sql & " AND  GrainProtein >= " & CDbl(text_GrainTargetProtein.Text).ToString(Globalization.CultureInfo.InvariantCulture)
            l_sql = l_sql & " ORDER BY GrainProtein"
            l_dt = m_dataUtil.getData(l_sql)
            If l_dt Is Nothing Then
                l_dval = Nothing
            ElseIf l_dt.Rows.Count = 1 Then
                l_dr = l_dt.Rows.Item(0)
                l_dval = CDbl(l_dr.Item("NHarvestIndex")) * 100
                text_UptakeEfficiency.Text = Math.Round(l_dr.Item("NFertUseEfficency") * l_dr.Item("NHarvestIndex") * 100, 0)
            End If
        End If

        ' Crop types 2 and 10 force fixed harvest index values regardless of the query; any other
        ' type, or an evaluation with no match, restores the text passed in.
        Dim l_cropID As Integer? = (From x In _smDB.Evaluations Where x.EvaluationID = m_POItem.EvaluationID Select x.Ref_Crop.CropTypeID).FirstOrDefault
        Select Case l_cropID
            Case 2
                text_HarvestIndex.Text = 45
            Case 10
                text_HarvestIndex.Text = 30
            Case Else
                text_HarvestIndex.Text = myHI
        End Select

        Return l_dval
    End Function

    Private Sub chkVariance_CheckedChanged(sender As Object, e As EventArgs) Handles chkVariance.CheckedChanged
        If sender.checked Then
            text_YieldVariance.Enabled = True
        Else
            text_YieldVariance.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' The dialog opens on the current location, or on the saved default when there is none (-1 if
    ''' that setting is not a valid Long). On OK, a successful load saves the location as the new
    ''' default and a failed load clears m_location. Cancel keeps the current location, and the
    ''' display is refreshed either way.
    ''' </summary>
    Private Sub setMyLocation(ByVal myTextLocation As TextBox, ByVal myComboSoilType As ComboBox)
        Dim l_locationID As Long = -1
        If m_location Is Nothing Then
            Dim defaultlocationidstring As String = GetSetting(ApplicationTitle(), "System", "DefaultLocationID", "")
            If m_dataUtil.validateLong(defaultlocationidstring, False, False) Then
                l_locationID = CLng(defaultlocationidstring)
            End If
        Else
            l_locationID = m_location.ID
        End If
        Dim l_listSelect As New frmListSelection(New Data.Location, l_locationID, New Data.AdviserLocation(Data.AdviserLocation.KeyCols.AdviserID, g_currentUserAdviserID), False)
        With l_listSelect
            If .ShowDialog = DialogResult.OK Then
                If m_location Is Nothing Then m_location = New Data.Location
                If m_location.loadDetail(EditModes.Edit, .ID) Then Call SaveSetting(ApplicationTitle(), "System", "DefaultLocationID", .ID) Else m_location = Nothing
            End If
            .Dispose()
        End With
        displayDetailLocation(myTextLocation, myComboSoilType)
        l_listSelect = Nothing
    End Sub

    ''' <summary>
    ''' Both location buttons share m_location, so a pick made here also changes the location that
    ''' getHarvestIndex queries.
    ''' </summary>
    Private Sub button_LocationSelect_Click(sender As Object, e As EventArgs) Handles button_LocationSelect.Click
        Call setMyLocation(text_Location, combo_LocationSoil)
    End Sub

    Private Sub button_LocationSelect1_Click(sender As Object, e As EventArgs) Handles button_LocationSelect1.Click
        Call setMyLocation(text_Location1, combo_LocationSoil1)
    End Sub

    ''' <summary>
    ''' The growth stage sets the uptake efficiency, and the defaults are then refreshed as though
    ''' in-crop were checked.
    ''' </summary>
    Private Sub combo_growthStage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles combo_growthStage.SelectedIndexChanged
        If combo_growthStage.SelectedItem IsNot Nothing Then
            text_UptakeEfficiency.Text = GrainN.returnNTEFromGrowthStage(combo_growthStage)
        End If

        Call displayNitrogenEfficienciesDefault(True)
    End Sub

    Private Sub chkVarianceCotton_CheckedChanged(sender As Object, e As EventArgs) Handles chkVarianceCotton.CheckedChanged
        If sender.checked Then
            text_VarianceCotton.Enabled = True
        Else
            text_VarianceCotton.Enabled = False
        End If
    End Sub

    Private Sub combo_RegionClimate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles combo_RegionClimate.SelectedIndexChanged
        Call showRegionClimateExamples()
    End Sub
#End Region
#End Region
End Class
