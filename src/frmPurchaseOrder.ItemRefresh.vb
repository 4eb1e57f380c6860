' Rebuilds the samples grid from the purchase order's items. Each item is matched to its paddock
' section and to any lab test with the same barcode, looked up against its test type, sorted, and
' written into the grid row by row. For each row it sets the match-status colour and status ID,
' the option image and the sample-type style, and grays the parent cell for surface samples. After
' the loop it redraws the sample tree and clears the grid's combo list.
Imports System.Data.SqlClient
Imports SoilMate.Data
Imports Microsoft.Office.Interop

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    Private Sub refreshItems()
        ' The Group Join/DefaultIfEmpty pairs are left joins, so items with no paddock section or
        ' lab test are kept with blank names. The plain join on TestTypes drops any item whose
        ' TestTypeID has no test type. Status is "Attached" when the item already has a LabTestID,
        ' otherwise "Matched" when a lab test shares its barcode, otherwise "".
        Dim q = (From x In m_PO.POItemCollection
                 Group Join y In _smDB.PaddockSections On x.PaddockSectionID Equals y.PaddockSectionID Into grY = Group
                 From y In grY.DefaultIfEmpty()
                 Group Join y1 In _smDB.LabTests On x.BarCode Equals y1.Barcode Into grY1 = Group
                 From y1 In grY1.DefaultIfEmpty()
                 Join z In _smDB.TestTypes On x.TestTypeID Equals z.TestTypeID
                 Select x.Sequence, x.DepthFrom, x.DepthTo, x.BarCode, x.TestTypeID, x.ParentBarcode, x.LabTestPreloggedID,
                        Product = z.Code,
                        Paddock = If(y IsNot Nothing, y.ManagementZone.Paddock.PaddockName, ""),
                        Farm = If(y IsNot Nothing, y.ManagementZone.Paddock.Farm.FarmName, ""),
                        TradingName = If(y IsNot Nothing, y.ManagementZone.Paddock.Farm.Organisation.OrganisationName, ""),
                        x.SampleDate, x.EvaluationID,
                        PaddockID = If(y IsNot Nothing, y.ManagementZone.PaddockID, Nothing),
                        Status = IIf(x.LabTestID.HasValue, "Attached", IIf(y1 IsNot Nothing, "Matched", ""))).ToList
        ' Sorts by sequence, then depth. Two sequence-1 samples at 10–30 and 0–10 come out as 0–10
        ' first, then 10–30.
        Dim qList = q.OrderBy(Function(x) x.Sequence).ThenBy(Function(x) x.DepthFrom).ThenBy(Function(x) x.DepthTo).Select(Function(x) x).ToList
        ' Setting the row count trims rows left from an earlier fill; the grid adds the new-row template after the data rows.
        grid_Samples.Rows.Count = qList.Count + 1
        ' Rows are written from the first row after the fixed header rows.
        Dim index = grid_Samples.Rows.Fixed

        For Each q1 In qList

            Dim row As C1.Win.C1FlexGrid.Row = grid_Samples.Rows(index)

            row("delete") = False

            row("barcode") = q1.BarCode
            row("sampleDate") = q1.SampleDate
            row("depthFrom") = q1.DepthFrom
            row("depthTo") = q1.DepthTo
            row("evaluation") = m_PO.getEvaluation(q1.EvaluationID)
            row("product") = getProductCode(q1.TestTypeID)
            row("TradingName") = q1.TradingName
            row("Farm") = q1.Farm
            ' Shows the paddock as "name [trading-farm]". An item with no paddock section shows "
            ' [-]".
            row("Paddock") = q1.Paddock.ToString & " [" & q1.TradingName.ToString & "-" & q1.Farm.ToString & "]"
            row("labtestpreloggedid") = q1.LabTestPreloggedID
            ' A row loaded without a parent gets "", as a row typed without one, so a deep row stays editable.
            row("parentBarcode") = If(q1.ParentBarcode, "")
            row("paddockID") = q1.PaddockID
            row("evaluationID") = q1.EvaluationID

            Select Case q1.Status.ToString.ToLower
                Case "attached"
                    setCellBackground(row.Index, GridColIndex.MatchStatus, "attached")
                    row("statusID") = MatchStatus.Attached
                Case "matched"
                    setCellBackground(row.Index, GridColIndex.MatchStatus, "matched")
                    row("statusID") = MatchStatus.Matched
                Case Else
                    setCellBackground(row.Index, GridColIndex.MatchStatus, "unmatched")
                    row("statusID") = MatchStatus.None
            End Select

            setOptionColImage(row.Index, q1.EvaluationID)
            ' Finds the test type again from the product code just written to the row. It is
            ' Nothing if no code matches.
            Dim str = (From x In _smDB.TestTypes Where (x.Code = row("product").ToString) Select x).FirstOrDefault

            setCellStyleBySampleType(str, row.Index)

            With grid_Samples.GetCellRange(row.Index, GridColIndex.Parent, row.Index, GridColIndex.Parent)

                ' A depthFrom of zero or less marks a surface sample. Its parent cell is grayed
                ' and its parent barcode is cleared in the row and on m_POItem.
                If row("depthFrom") <= 0 Then
                    .Style = grid_Samples.Styles("Gray")
                    row("parentBarcode") = ""
                    m_POItem.ParentBarcode = ""
                Else
                    .Style = grid_Samples.Styles("NoImageBG")
                End If


            End With
            index += 1

            ' After the loop this holds the sample date of the last row in sort order.
            m_lastSampleDate = q1.SampleDate
        Next
        drawSampleTree()
        grid_Samples.ComboList = Nothing

    End Sub


End Class
