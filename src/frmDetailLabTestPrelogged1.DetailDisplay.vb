' Fills the prelogged lab test form from m_labTestPreloggedUtil and m_labTestPreloggedChild, and
' keeps a small per-form memory of associated-profile grid choices in the VB settings store.
' displayDetail fills the header text boxes and the organisation and farm names, sizes grdSamples
' to one row per child, and then hands off to displayGridProfile. displayGridProfile writes each
' child into a row and attaches a LabTestPreloggedChild as that row's UserData.
' setAssociatedEditing later reads that UserData to decide whether the barcode cell may be edited,
' so rows must be filled before editing is checked. SaveAssociatedProfileSetting and
' RestoreAssociatedProfileSetting share key names built from the absolute grid row index.
Imports C1.Win.C1FlexGrid
Imports SoilMate.ExplorerBase
Imports SoilMate.Data
Imports SoilMate.Common
Imports SoilMate.Delegates
Imports SoilMate.Common.Commons
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports Microsoft.SqlServer.Management.Smo
Imports C1.C1Excel
Imports SoilMate.My.Resources
Imports System.Data.SqlClient
Imports SoilMate.Linq
Imports SoilMate.ExceptionBase
Imports SoilMate.LabTest
Imports SoilMate.LabTestResults
Imports C1.Win.C1TrueDBGrid
Imports System.ComponentModel
Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

#Region "Displaying Detail"

    ''' <summary>
    ''' Reads header fields from m_labTestPreloggedUtil.LabTestPrelogged, so that must be set before
    ''' the call; the grid part also depends on m_labTestPreloggedChild being loaded.
    ''' </summary>
    Private Sub displayDetail()
        Dim myLabTest As SoilMate.Data.LabTest = Nothing
        ' myLabTest is always Nothing at this call.
        GPSHelper.GetGPSCoordinateSystem(myLabTest, m_GPSDatumItem, m_GPSGridItem, m_GPSFormatItem)

        text_Description.Text = m_labTestPreloggedUtil.LabTestPrelogged.Description
        ' A Nothing purchase order number or crop info is shown as an empty text box instead of
        ' being assigned Nothing.
        txtPurchaseOrderNo.Text = If(m_labTestPreloggedUtil.LabTestPrelogged.PurchaseOrderNo Is Nothing, "", m_labTestPreloggedUtil.LabTestPrelogged.PurchaseOrderNo)
        txtCropInfo.Text = If(m_labTestPreloggedUtil.LabTestPrelogged.CropInfo Is Nothing, "", m_labTestPreloggedUtil.LabTestPrelogged.CropInfo)

        ' Season descriptions are joined in SeasonID order into one pipe-separated string, e.g.
        ' seasons A, B, C give "A|B|C"; an empty table leaves the string empty.
        Dim strSeasons As List(Of String) = _smDB.Ref_Seasons.OrderBy(Function(x) x.SeasonID).Select(Function(x) x.Description).ToList
        Dim strOutSeason As String = ""
        For Each itemStr In strSeasons
            If strOutSeason = "" Then
                strOutSeason = itemStr
            Else
                strOutSeason = strOutSeason & "|" & itemStr
            End If
        Next

        Dim iYear As Integer = 0
        Dim strYear As String = ""

        ' Years run newest first, from ten years past the current year down to 1970, so the first
        ' entry is Year(Now()) + 10 and the last is 1970.
        For iYear = Year(Now()) + 10 To 1970 Step -1
            If strYear = "" Then
                strYear = iYear.ToString
            Else
                strYear = strYear & "|" & iYear.ToString
            End If
        Next

        ' The organisation and farm names come from the section's ManagementZone, Paddock and Farm
        ' chain; if no section matches, both text boxes and m_organisation and m_farm are left
        ' unchanged.
        Dim mySec = (From x In _smDB.PaddockSections Where x.PaddockSectionID = m_labTestPreloggedUtil.LabTestPrelogged.PaddockSectionID).FirstOrDefault
        If Not mySec Is Nothing Then
            text_Organisation.Text = mySec.ManagementZone.Paddock.Farm.Organisation.OrganisationName
            text_Farm.Text = mySec.ManagementZone.Paddock.Farm.FarmName
            m_organisation = m_labTestPreloggedUtil.Organisation
            m_farm = m_labTestPreloggedUtil.Farm
        End If

        ' Errors while sizing or filling the grid are caught and discarded, so displayDetail still
        ' returns normally.
        Try
            If Not m_labTestPreloggedChild Is Nothing Then
                If m_labTestPreloggedChild.Count > 0 Then
                    ' The +1 leaves room for one fixed row ahead of the children; with no children
                    ' the row count is left as it was.
                    grdSamples.Rows.Count = m_labTestPreloggedChild.Count + 1
                End If
            End If
            displayGridProfile(grdSamples)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' If no SeasonYear has the given ID, both cells keep whatever they held.
    ''' </summary>
    Private Sub displaySeasonYear(ByVal myRow As C1.Win.C1FlexGrid.Row, ByVal mySeasonYearID As Integer)
        Dim mySY = (From x In _smDB.SeasonYears Where x.SeasonYearID = mySeasonYearID).FirstOrDefault
        If mySY IsNot Nothing Then
            myRow("growingSeason") = mySY.Ref_Season.Description
            myRow("growingYear") = mySY.GrowingYear
        End If
    End Sub

    ''' <summary>
    ''' Writes children into consecutive rows from the first non-fixed row; children beyond the
    ''' grid's last row are skipped, and rows after the last child are not touched.
    ''' </summary>
    Private Sub displayGridProfile(ByVal grid_mySurface As C1FlexGrid)
        Dim iRow As Integer = grid_mySurface.Rows.Fixed
        Dim blnChild As Boolean = False

        If Not m_labTestPreloggedChild Is Nothing Then

            For Each surface In m_labTestPreloggedChild

                Dim myRow As C1.Win.C1FlexGrid.Row

                'Assign Record to row
                If iRow < grid_mySurface.Rows.Count Then

                    myRow = grid_mySurface.Rows.Item(iRow)
                    ' AttachedLabResult and MatchedLabTest are both true exactly when the
                    ' prelogged record already has a LabTestID; a Nothing child leaves the new
                    ' object at its defaults.
                    Dim lbt As New SoilMate.LabTest.LabTestPreloggedChild()
                    With lbt
                        If Not surface Is Nothing Then
                            .AttachedLabResult = surface.LabTestPrelogged.LabTestID.HasValue
                            .LabTestPrelogged = surface.LabTestPrelogged
                            .MatchedLabTest = surface.LabTestPrelogged.LabTestID.HasValue
                            If .MatchedLabTest Then
                                .MatchedLabTestID = surface.LabTestPrelogged.LabTestID.Value
                                blnChild = True
                            End If
                        End If

                    End With
                    ' setAssociatedEditing reads this UserData to lock the barcode column for rows
                    ' that have an attached lab result.
                    myRow.UserData = lbt

                    ' The parent's edit mode decides whether each row shows stored values or is
                    ' reset to blank defaults. A Nothing child is always reset to blank defaults.
                    If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Edit AndAlso surface IsNot Nothing Then
                        myRow("id") = surface.LabTestPrelogged.ID
                        myRow("barcode") = surface.LabTestPrelogged.Barcode
                        myRow("paddock") = surface.Paddock.PaddockName


                        myRow("Product") = getProductCode(surface.LabTestPrelogged.TestTypeID)
                        myRow("sampleDate") = surface.LabTestPrelogged.SampleDate
                        myRow("latitude") = surface.LabTestPrelogged.LatitudeGPS
                        myRow("longitude") = surface.LabTestPrelogged.LongitudeGPS

                        ' Season and year come from the child's ManagementZone; an unknown
                        ' SeasonYearID leaves those cells unchanged.
                        displaySeasonYear(myRow, surface.ManagementZone.SeasonYearID)
                        If surface.LabTestPrelogged.EvaluationID.HasValue Then
                            myRow("Evaluation") = getEvaluation(surface.LabTestPrelogged.EvaluationID)
                            Dim strTypicalYield = (From x In _smDB.Evaluations Where x.EvaluationID = surface.LabTestPrelogged.EvaluationID Select x.TypicalYield).FirstOrDefault
                        End If
                        myRow("depthFrom") = surface.LabTestPrelogged.SampleDepthFrom
                        myRow("depthTo") = surface.LabTestPrelogged.SampleDepthTo
                    Else
                        myRow("BarCode") = Nothing

                        If iRow = grid_mySurface.Rows.Fixed Then
                            myRow("depthFrom") = Nothing
                        Else
                            myRow("depthFrom") = Nothing
                        End If

                        myRow("depthTo") = Nothing
                        myRow("Evaluation") = ""
                        ' Blank rows default the growing year to the current calendar year.
                        myRow("growingyear") = Year(Now())
                    End If

                    iRow = iRow + 1
                End If
            Next


        Else
            ' With no child list, only the first data row is reset, and only if the grid has one.
            Try
                If grid_mySurface.Rows.Count > iRow Then

                    Dim myRow As C1.Win.C1FlexGrid.Row = grid_mySurface.Rows.Item(iRow)

                    myRow("BarCode") = Nothing

                    If iRow = grid_mySurface.Rows.Fixed Then
                        myRow("depthFrom") = Nothing
                    Else
                        myRow("depthFrom") = Nothing
                    End If

                    myRow("depthTo") = Nothing
                    myRow("Evaluation") = ""
                    myRow("growingyear") = Year(Now())

                End If
            Catch ex As Exception

            End Try

        End If

        ' If any child already has a LabTestID, the farm and paddock can no longer be changed;
        ' nothing here turns the button back on.
        If blnChild Then
            button_FarmPaddockSelect.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' All twenty keys (four each for product, evaluation, bulk density, depth from and depth to)
    ''' are cleared first, so a row that is now blank does not keep an old value.
    ''' </summary>
    Private Sub SaveAssociatedProfileSetting(grid_AssociatedProfile As C1FlexGrid)
        Dim iRow As Integer = grid_AssociatedProfile.Rows.Fixed


        SaveSetting(ApplicationTitle, Me.Name, "AssocProduct01", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocProduct02", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocProduct03", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocProduct04", "")

        SaveSetting(ApplicationTitle, Me.Name, "AssocEval01", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocEval02", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocEval03", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocEval04", "")

        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity01", "")
        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity02", "")
        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity03", "")
        SaveSetting(ApplicationTitle, Me.Name, "BulkDensity04", "")

        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom01", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom02", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom03", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom04", "")

        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo01", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo02", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo03", "")
        SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo04", "")

        ' Key suffixes use the absolute grid row index, so with one fixed row, data rows 1 to 4
        ' give 01 to 04; a fifth data row would write 05, which is not among the keys cleared
        ' above.
        For iRow = iRow To grid_AssociatedProfile.Rows.Count - 1

            Dim myRow As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows.Item(iRow)

            ' Only rows with a barcode are saved; VB's And evaluates both sides, so each cell is
            ' read even when BarCode is empty.
            If myRow.Item("BarCode") <> "" And myRow.Item("Product") <> "" Then
                SaveSetting(ApplicationTitle, Me.Name, "AssocProduct0" & iRow.ToString, myRow.Item("Product"))
            End If

            If myRow.Item("BarCode") <> "" And myRow.Item("Evaluation") <> "" Then
                ' The evaluation is stored as its ID, not its display text;
                ' RestoreAssociatedProfileSetting turns it back into text with getEvaluation.
                SaveSetting(ApplicationTitle, Me.Name, "AssocEval0" & iRow, getEvalIDFromRow(myRow.Item("Evaluation")).Value)
            End If

            If myRow.Item("BarCode") <> "" And CStr(myRow.Item("BulkDensity")) <> "" Then
                SaveSetting(ApplicationTitle, Me.Name, "BulkDensity0" & iRow, myRow.Item("BulkDensity"))
            End If

            If myRow.Item("BarCode") <> "" And CStr(myRow.Item("SampleDepthFrom")) <> "" Then
                SaveSetting(ApplicationTitle, Me.Name, "AssocDepthFrom0" & iRow, myRow.Item("SampleDepthFrom"))
            End If

            If myRow.Item("BarCode") <> "" And CStr(myRow.Item("SampleDepthTo")) <> "" Then
                SaveSetting(ApplicationTitle, Me.Name, "AssocDepthTo0" & iRow, myRow.Item("SampleDepthTo"))
            End If

        Next
    End Sub

    ''' <summary>
    ''' Restores only Product and Evaluation, for three rows starting at Rows.Fixed, reading the
    ''' same row-index keys that SaveAssociatedProfileSetting writes; the grid must have at least
    ''' Fixed + 3 rows.
    ''' </summary>
    Private Sub RestoreAssociatedProfileSetting(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim iRow As Integer = grid_AssociatedProfile.Rows.Fixed


        For iRow = iRow To iRow + 2

            Dim myRow As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows.Item(iRow)

            ' A missing key yields "", which clears any product already in the cell.
            myRow.Item("Product") = GetSetting(ApplicationTitle, Me.Name, "AssocProduct0" & iRow, "")

            ' A stored value that CInt cannot convert, or a failing lookup, is caught and leaves
            ' the Evaluation cell as it was.
            Try
                If GetSetting(ApplicationTitle, Me.Name, "AssocEval0" & iRow, "") <> "" Then
                    myRow("Evaluation") = getEvaluation(CInt(GetSetting(ApplicationTitle, Me.Name, "AssocEval0" & iRow, "")))
                End If
            Catch ex As Exception

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Shows the names from m_organisation and m_farm, blanking each box whose object is Nothing.
    ''' </summary>
    Private Sub displayDetailFarmPaddock()
        If m_organisation Is Nothing Then
            text_Organisation.Text = ""
        Else
            text_Organisation.Text = m_organisation.OrganisationName
        End If

        If m_farm Is Nothing Then
            text_Farm.Text = ""
        Else
            text_Farm.Text = m_farm.FarmName

        End If

    End Sub

#End Region

#Region "Setting"
    ''' <summary>
    ''' Acts on the grid's current column only; columns other than barcode and product are left as
    ''' they are.
    ''' </summary>
    Private Sub setAssociatedEditing(grid_AssociatedProfile As C1FlexGrid)
        Dim colFlex As C1.Win.C1FlexGrid.Column
        colFlex = grid_AssociatedProfile.Cols(grid_AssociatedProfile.Col)
        Select Case colFlex.Name.ToLower
            ' Both sides are lowercased, so column names match regardless of case.
            Case "Barcode".ToLower
                Dim myRow As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows.Item(grid_AssociatedProfile.Row)
                If myRow Is Nothing Or myRow.UserData Is Nothing Then Exit Sub
                Dim r As LabTestPreloggedChild = myRow.UserData
                ' AllowEditing is a column setting, so it reflects whichever row was current when
                ' this last ran; rows without UserData exit before changing it.
                colFlex.AllowEditing = Not r.AttachedLabResult
            Case "Product".ToLower
                ' Each entry into the Product column rebuilds its drop-down list from
                ' listAssociatedProducts.
                colFlex.ComboList = listAssociatedProducts("")
        End Select
    End Sub
#End Region

End Class
