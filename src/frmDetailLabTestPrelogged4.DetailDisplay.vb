' Fills the lab-test entry form from its data: a purchase order's items go into the sample grid,
' and the single prelogged test fills the header controls and the first sample row. displayPO and
' displaySurfaceProfile write straight into grid rows from the first non-fixed row down, so the
' grids must already have enough rows. displayDetail loads the farm and paddock, GPS, laboratory
' and other combos, then hands grid_Samples to displayAssociatedProfile. All of this reads shared
' form state: m_PO, m_labTestPreloggedUtil and the _smDB context.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports SoilMate.Data.Explorer

Imports SoilMate.Linq
Imports SoilMate.LabTest
Imports SoilMate.Data

Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the purchase order header into the text box and laboratory combo, then lists its
    ''' items in grid_Samples.
    ''' </summary>
    Private Sub displayPO()
        txtPurchaseOrderNo.Text = m_PO.PONo
        cboLaboratory.SelectedValue = m_PO.LabID

        ' The left join keeps items with no paddock section, whose trading name, farm and paddock
        ' become empty strings. The inner join on TestTypes drops any item whose TestTypeID has no
        ' match.
        Dim POItems = (From c In m_PO.POItemCollection
                       Group Join el In _smDB.PaddockSections On c.PaddockSectionID Equals el.PaddockSectionID Into Group
                       From el In Group.DefaultIfEmpty
                       Join tt In _smDB.TestTypes On c.TestTypeID Equals tt.TestTypeID
            Select Sequence = c.Sequence, DepthFrom = c.DepthFrom, DepthTo = c.DepthTo, BarCode = c.BarCode, TestTypeID = c.TestTypeID, ParentBarcode = c.ParentBarcode, LabTestPreloggedID = c.LabTestPreloggedID,
                    Product = tt.Code,
                    Paddock = If(el IsNot Nothing, el.ManagementZone.Paddock.PaddockName, ""), Farm = If(el IsNot Nothing, el.ManagementZone.Paddock.Farm.FarmName, ""),
                    TradingName = If(el IsNot Nothing, el.ManagementZone.Paddock.Farm.Organisation.OrganisationName, "")).ToList

        ' Sorts by sequence, then depth. For example, items (1, 10-30), (2, 0-10) and (1, 0-10)
        ' come out as (1, 0-10), (1, 10-30), (2, 0-10).
        Dim POItemCollection = (From x In POItems
                                Order By x.Sequence, x.DepthFrom, x.DepthTo
                                Select x).ToList

        ' Row indexing starts below the fixed header rows. With one fixed row, the first item
        ' lands in row 1.
        Dim nRow As Integer = grid_Samples.Rows.Fixed
        For Each POItem In POItemCollection
            Dim row As C1.Win.C1FlexGrid.Row = grid_Samples.Rows(nRow)
            row("barcode") = POItem.BarCode
            row("product") = getProductCode(POItem.TestTypeID)
            row("TradingName") = POItem.TradingName
            row("Farm") = POItem.Farm
            row("Paddock") = POItem.Paddock
            row("labtestpreloggedid") = POItem.LabTestPreloggedID
            row("parentBarcode") = POItem.ParentBarcode

            nRow = nRow + 1
        Next
        ' The tree is drawn only after every row holds its barcode and parentBarcode.
        drawSampleTree()
    End Sub


    ''' <summary>
    ''' Fills every header control for the current prelogged test. The farm and paddock come first,
    ''' and the laboratory combo is loaded before the purchase order number.
    ''' </summary>
    Private Sub displayDetail()
        If m_labTestPreloggedUtil.AttachedLabResult Then
        Else
        End If

        displayDetailFarmPaddock()

        Dim soilTextureID As Object = Nothing
        If Not m_paddockSection Is Nothing Then

            soilTextureID = m_paddockSection.SoilTextureID
        End If

        'get the gps format/datum/gps
        GPSHelper.GetGPSCoordinateSystem(CType(Nothing, Linq.LabTest), m_GPSDatumItem, m_GPSGridItem, m_GPSFormatItem)
        Dim LatDegrees As String = Nothing
        Dim LongDegrees As String = Nothing
        Dim GPSPosSource As String = Nothing
        ' Any failure while converting the stored coordinates is swallowed, so the rest of the
        ' form still displays.
        Try
            GPSHelper.getGPSValues(m_labTestPreloggedUtil.LabTestPrelogged.LatitudeGPS, m_labTestPreloggedUtil.LabTestPrelogged.LongitudeGPS, m_GPSDatumItem.Datum, m_GPSGridItem.Grid, m_GPSFormatItem.GPSFormat, LatDegrees, LongDegrees, GPSPosSource)
        Catch ex As Exception

        End Try

        drawGridCombo()
        displayAssociatedProfile(grid_Samples)

        ' Only laboratories flagged Active=1 are offered, with the test's saved LabID preselected.
        LoadCombo(cboLaboratory, "Ref_Lab", "Active=1", m_labTestPreloggedUtil.LabTestPrelogged.LabID, "LabID", "LabName")

        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Add Or cboLaboratory.SelectedValue Is DBNull.Value Then
        Else
        End If

        ' Appending an empty string turns a missing purchase order number into blank text.
        txtPurchaseOrderNo.Text = m_labTestPreloggedUtil.LabTestPrelogged.PurchaseOrderNo & ""

        displayDetailEvaluation()
        displayDetailLocation()
        LoadSugarCombos()


        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Edit Then
        End If

        If txtPurchaseOrderNo.Text <> "" Then

        End If

    End Sub

    ''' <summary>
    ''' Fills only the first non-fixed row of the given grid, in one of two ways. Edit mode copies
    ''' the saved values. Add mode resets the row to blanks.
    ''' </summary>
    Private Sub displaySurfaceProfile(ByVal grid_mySurface As C1FlexGrid)
        Dim nRow As Integer = grid_mySurface.Rows.Fixed
        Dim row As C1.Win.C1FlexGrid.Row = grid_mySurface.Rows(nRow)

        ' The row keeps this child object as UserData, which records whether a lab result is
        ' already matched. AttachedLabResult and MatchedLabTest are both true exactly when
        ' LabTestID has a value.
        Dim ctrl As New LabTestPreloggedChild
        With ctrl
            .AttachedLabResult = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue
            .LabTestPrelogged = m_labTestPreloggedUtil.LabTestPrelogged
            .MatchedLabTest = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue
            If m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.HasValue Then
                .MatchedLabTestID = m_labTestPreloggedUtil.LabTestPrelogged.LabTestID.Value
            End If
        End With

        row.UserData = ctrl

        If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Edit Then
            row("BarCode") = m_labTestPreloggedUtil.LabTestPrelogged.Barcode
            row("SampleDepthFrom") = m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthFrom
            row("SampleDepthTo") = m_labTestPreloggedUtil.LabTestPrelogged.SampleDepthTo
            row("BulkDensity") = m_labTestPreloggedUtil.LabTestPrelogged.BulkDensity
            row("Product") = getProductCode(m_labTestPreloggedUtil.LabTestPrelogged.TestTypeID)
            If m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID.HasValue Then
                row("Evaluation") = getEvaluation(m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID)
                ' The typical yield is looked up separately and written only when the evaluation
                ' has one.
                Dim typicalYield = (From c In _smDB.Evaluations
                                    Where c.EvaluationID = m_labTestPreloggedUtil.LabTestPrelogged.EvaluationID
                                    Select evalTypicalYield = c.TypicalYield).FirstOrDefault
                If typicalYield IsNot Nothing Then
                    row("TypicalYield") = typicalYield
                End If
            End If

            showBarcodeMatchRow(row)
            ' Once a lab result is attached, the barcode column is locked.
            If ctrl.AttachedLabResult Then
                Dim col As C1.Win.C1FlexGrid.Column = grid_mySurface.Cols("Barcode")
                col.AllowEditing = False
            End If
        Else
            row("BarCode") = Nothing
            ' Since nRow is always the first data row here, the new row's starting depth comes
            ' from DefaultDepthTo.
            If nRow = grid_mySurface.Rows.Fixed Then
                row("SampleDepthFrom") = m_labTestPreloggedUtil.DefaultDepthTo
            Else
                row("SampleDepthFrom") = Nothing

            End If
            row("SampleDepthTo") = Nothing
            row("BulkDensity") = Nothing
            row("Status") = ""
            row("Evaluation") = ""
            row("TypicalYield") = ""

        End If

    End Sub
End Class
